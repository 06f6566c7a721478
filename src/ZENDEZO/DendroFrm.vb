' Declares the fields of a Windows Forms dialog: several hundred controls and components held in
' Friend WithEvents fields, then plain state fields typed from Reporting.LegendStructures and
' Reporting.PlotStructures, plus counters, index arrays and a few strings. Because the control
' fields are Friend WithEvents, methods of the class can bind to their events with Handles
' clauses, and any code in the same assembly can read or replace them. Seven shared read-only
' strings are loaded from StringTable once for the type rather than once per instance. The class's
' single method has an empty body, so calling it leaves every field as it was.
Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds non-visual components created with it as their owner, since the ToolTip and Timer
    ''' constructors that take an IContainer add themselves to it. Disposing a
    ''' System.ComponentModel.Container disposes every component it holds, which disposing the
    ''' form's controls does not reach, because these components are not controls.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field is, in VB, a property over a hidden field: assigning a
    ''' different control unhooks the Handles-clause handlers from the old control and hooks them to
    ''' the new one, and assigning Nothing unhooks them. Friend access lets any code in the assembly
    ''' read or replace these controls, and replacing one also moves its event handling.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' SplitContainer1 and SplitContainer2 each divide their area into Panel1 and Panel2 around a
    ''' movable splitter. Child controls live in those panels' Controls collections, not in the
    ''' SplitContainer's own collection, so a search for a child must look inside Panel1 or Panel2.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The tab buttons carry the suffixes 1 to 12, then 17 and 18, with none for 13 to 16, and the
    ''' TabPage_ and TabPanel_ fields use the same set of suffixes. A loop that builds names from a
    ''' counter running 1 to 14 would ask for 13 and 14, which do not exist, and would never reach
    ''' 17 and 18.
    ''' </summary>
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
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
    ''' This is a standard TabControl: SelectedIndex is -1 while it has no pages. Changing
    ''' SelectedIndex or SelectedTab from code raises Deselecting, Selecting and
    ''' SelectedIndexChanged, so setting it in code runs the same handlers as a user click.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    ''' <summary>
    ''' One ToolTip instance serves many controls. Text is attached to each control with SetToolTip
    ''' and read back with GetToolTip, and setting Active to False silences the tips of all of them
    ''' at once.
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
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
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
    Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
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
    Friend WithEvents Check_TopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_BottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Vert As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line1Vert As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Hort As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line1Hort As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LayoutGrpLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutNumLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LayoutGrpTickLabelLower As RenlevoControls.ButtonNC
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
    Friend WithEvents PanelNC34 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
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
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC31 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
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
    Friend WithEvents Radio_4 As RenlevoControls.RadioButtonNC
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
    ''' <summary>
    ''' TabPage16, TabPage17 and TabPage18 have no underscore and are fields separate from
    ''' TabPage_17 and TabPage_18, so writing a name with or without the underscore reaches a
    ''' different page.
    ''' </summary>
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
    Friend WithEvents PanelNC86 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC85 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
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
    Friend WithEvents PanelNC81 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC83 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC93 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC94 As RenlevoControls.PanelNC
    Friend WithEvents Btn_VLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC95 As RenlevoControls.PanelNC
    Friend WithEvents Btn_VLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Label186 As RenlevoControls.LabelNC
    Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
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
    Friend WithEvents PanelNC98 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC99 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC102 As RenlevoControls.PanelNC
    Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC119 As RenlevoControls.PanelNC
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
    Friend WithEvents Spin_SLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC141 As RenlevoControls.PanelNC
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC143 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC144 As RenlevoControls.PanelNC
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents Label174 As RenlevoControls.LabelNC
    ''' <summary>
    ''' In a CheckedListBox, ItemCheck fires before the check state changes, so inside that handler
    ''' CheckedItems and CheckedIndices still show the old state and the new one is only in
    ''' e.NewValue. With CheckOnClick left False, the first click selects an item and only a second
    ''' click toggles it.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    ''' <summary>
    ''' CheckedIndices lists positions in Items, not in CheckedItems. For example, with four items
    ''' where the second and fourth are checked, CheckedIndices holds 1 and 3 while CheckedItems has
    ''' a Count of 2. This is as true of ListBox_ExtraLines, ListBox_ExtraSymbols and
    ''' ListBox_Comment as of the legend lists above.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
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
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, and only while
    ''' Enabled is True, so its handler may touch controls directly. A Tick cannot interrupt another
    ''' UI handler, and a handler that blocks delays the next Tick instead of overlapping it.
    ''' Interval is in milliseconds, and a value below 1 throws ArgumentOutOfRangeException.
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
    ''' <summary>
    ''' TabPage1 and TabPage2 are different fields from TabPage_1 and TabPage_2 declared above; only
    ''' the underscore tells them apart.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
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
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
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
    ''' Orientation decides whether Panel1 sits above or to the left of Panel2. SplitterDistance is
    ''' measured in pixels from the top or left edge, so the same number places the splitter
    ''' differently once Orientation changes.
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
    ''' Despite its name this is a BackgroundWorker, not a Thread. RunWorkerAsync runs DoWork on a
    ''' thread-pool thread and throws InvalidOperationException if called while IsBusy is True, and
    ''' DoWork must not touch controls. When the worker is started from the UI thread,
    ''' RunWorkerCompleted and ProgressChanged are raised on that thread. An exception thrown in
    ''' DoWork does not propagate; it arrives as e.Error in RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Btn_Detach, a ButtonNC, and Btn_ExDetach, a ButtonOrange declared further down, are separate
    ''' controls of different types, so a handler written for one does not receive the other's
    ''' events.
    ''' </summary>
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Text returns only the plain characters, and formatting is kept only in Rtf. Saving Text and
    ''' loading it back therefore drops font and colour changes, and assigning a string that is not
    ''' valid RTF to Rtf throws ArgumentException.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' ShortcutKeys set on any of the menu items below fire that item's Click from the keyboard
    ''' without the menu being opened, so a Click handler here cannot assume the menu was shown.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its name this is a ToolStripSeparator, not a ToolStripMenuItem. Code that walks a
    ''' drop-down's items and DirectCasts each one to ToolStripMenuItem would throw
    ''' InvalidCastException when it reaches this item.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_17 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_17 As System.Windows.Forms.TabPage
    Friend WithEvents TabButton_18 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_17 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_18 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_18 As RenlevoControls.PanelLabelTop
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Controls in a TableLayoutPanel are placed by cell, set with SetCellPosition and read with
    ''' GetPositionFromControl. When GrowStyle is FixedSize, adding a control beyond RowCount times
    ''' ColumnCount cells throws ArgumentException; otherwise the panel adds rows or columns.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_ExDetach As RenlevoControls.ButtonOrange
    Friend WithEvents Check_GridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC154 As RenlevoControls.PanelNC
    Friend WithEvents Btn_GridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents LabelNC75 As RenlevoControls.LabelNC
    Friend WithEvents Spin_CutOff As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC189 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC199 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DendroLines As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC204 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC206 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DendroFills As RenlevoControls.ButtonNC
    Friend WithEvents Check_DendroFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DendroLines As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC208 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine14 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine13 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine15 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC211 As RenlevoControls.PanelNC
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Check_NonClusteredFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents Btn_NonClusterLines As RenlevoControls.SplitButton
    Friend WithEvents Check_NonClusterLines As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents Spin_NonClusteredTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NonClusteredFill As RenlevoControls.SplitButton
    Friend WithEvents Radio_Right As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Up As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Down As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Left As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents DropDown_LinkType As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' Like every Integer field here, this reads 0 until assigned. The tab field suffixes start at
    ''' 1, so if this is compared with those suffixes, 0 matches none of them.
    ''' </summary>
    Private _selectedTab As Integer
    ''' <summary>
    ''' _labelTexts and _fontNames start as Nothing, not as empty arrays. Reading Length or running
    ''' For Each on them throws NullReferenceException until something assigns them, whereas an
    ''' assigned zero-element array would make For Each run no times.
    ''' </summary>
    Private _labelTexts As String()
    Private _fontNames As String()
    ''' <summary>
    ''' Reads 0 until assigned, and For i = 1 To _tabCount runs no times at 0. With the fourteen tab
    ''' suffixes above, a count of 14 used as a top suffix would step through 13 and 14, which have
    ''' no fields, and stop short of 17 and 18.
    ''' </summary>
    Private _tabCount As Integer
    Friend FileName As String
    ''' <summary>
    ''' _ghostAction (the code of the element being edited, which GhostReset restores) and
    ''' ChartIndex are separate fields. Writing one never updates the other.
    ''' </summary>
    Private _ghostAction As Integer
    ''' <summary>
    ''' As a Friend field, code anywhere in the assembly can set or read it directly, with no
    ''' validation on the way. It reads 0 until assigned, which cannot be told apart from a
    ''' deliberate 0.
    ''' </summary>
    Friend ChartIndex As Integer
    ''' <summary>
    ''' XAxisParams and YAxisParams share one type, AxisParmsType, so a routine written against that
    ''' type can take either axis as its argument.
    ''' </summary>
    Friend XAxisParams As Reporting.LegendStructures.AxisParmsType
    Friend YAxisParams As Reporting.LegendStructures.AxisParmsType
    Friend SymbolSettings As Reporting.LegendStructures.SymbolStructure
    Friend TextLineSettings As Reporting.LegendStructures.TextLineStructure
    Friend TickmarkSettings As Reporting.LegendStructures.TickmarkStructure
    Friend FillSettings As Reporting.LegendStructures.FillStructure
    Friend FillGroupSettings As Reporting.LegendStructures.FillGroupsStructure
    Friend LineGroupSettings As Reporting.LegendStructures.LineGroupsStructure
    Friend LineAddEnds As Reporting.LegendStructures.LineAddEndsType
    ''' <summary>
    ''' _barType and _ghostLinePart are Friend despite the leading underscore that the Private
    ''' fields use, so code anywhere in the assembly can read or change them.
    ''' </summary>
    Friend _barType As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' ValueCount, RowCount, ColumnCount and GroupCount all start at 0. A loop written For i = 0 To
    ''' RowCount - 1 becomes For i = 0 To -1 at that value and runs no times; with RowCount 3 it
    ''' visits 0, 1 and 2.
    ''' </summary>
    Friend ValueCount As Integer
    Friend RowCount As Integer
    Friend ColumnCount As Integer
    Friend GroupCount As Integer
    ''' <summary>
    ''' As a Double it starts at 0.0, and dividing by it before it is set gives Infinity or NaN
    ''' instead of throwing. For example, 5.0 / Scale is Infinity and 0.0 / Scale is NaN, and either
    ''' can carry silently into later arithmetic.
    ''' </summary>
    Friend Scale As Double
    Friend _ghostLinePart As Integer
    ''' <summary>
    ''' An Integer, unlike Scale. In VB, MaxValue / n yields a Double (7 / 2 gives 3.5), while
    ''' MaxValue \ n truncates (7 \ 2 gives 3) and throws DivideByZeroException when n is 0.
    ''' </summary>
    Friend MaxValue As Integer
    Friend MetaSettings As Reporting.LegendStructures.MetaType
    Friend SymbolGroupSettings As Reporting.LegendStructures.SymbolGroupsStructure
    Friend NumberFormatSettings As Reporting.LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' Starts False and is Friend, so code outside the class can read or clear it. No Form or
    ''' control sets it on its own when a value changes, so it moves only when code assigns it.
    ''' </summary>
    Friend IsDirty As Boolean
    ''' <summary>
    ''' DendroInput and DendroData have different types from Reporting.PlotStructures,
    ''' DendroInStructure and DendroDataStructure, and _dendro below has a third, DendroStructure; a
    ''' value of one of these types cannot be assigned to a field of another.
    ''' </summary>
    Friend DendroInput As Reporting.PlotStructures.DendroInStructure
    Friend DendroData As Reporting.PlotStructures.DendroDataStructure
    ''' <summary>
    ''' _dendroCount1 to _dendroCount5 are five independent Integer counters, each 0 until assigned.
    ''' Incrementing one past Integer.MaxValue, 2147483647, throws OverflowException in VB unless
    ''' integer overflow checks are turned off for the project.
    ''' </summary>
    Private _dendroCount1 As Integer
    Private _dendroCount2 As Integer
    Private _dendroCount3 As Integer
    Private _dendroCount4 As Integer
    Private _dendroCount5 As Integer
    Private _dendro As Reporting.PlotStructures.DendroStructure
    ''' <summary>
    ''' Starts as Nothing, as do _dendroName and FileName. VB's = operator and Len treat Nothing
    ''' like a zero-length string, but member calls such as .Length or .Trim() on it throw
    ''' NullReferenceException.
    ''' </summary>
    Private _dendroTitle As String
    ''' <summary>
    ''' Nothing until an array is assigned. In VB, New SplitButton(4) {} has Length 5, with indexes
    ''' 0 to 4, and each slot is Nothing until filled, so calling a member through an unfilled slot
    ''' throws NullReferenceException.
    ''' </summary>
    Private _dendroFillButtons As RenlevoControls.SplitButton()
    Private _dendroStep As Integer
    ''' <summary>
    ''' _dendroOrderC and _vLabIndexes are Nothing until assigned. ReDim Preserve keeps the existing
    ''' elements when resizing, while a plain ReDim clears them, so ReDim _dendroOrderC(9) yields
    ''' ten zeros at indexes 0 to 9.
    ''' </summary>
    Private _dendroOrderC As Integer()
    Private _vLabIndexes As Integer()
    ''' <summary>
    ''' _dendroIndex1 and _dendroIndex2 are separate Integers, both 0 until assigned; as array
    ''' indexes, 0 already points at the first element, so a 0 here reads as a valid position.
    ''' </summary>
    Private _dendroIndex1 As Integer
    Private _dendroIndex2 As Integer
    Private _dendroName As String
    ''' <summary>
    ''' Holds a TabPage reference and is Nothing at start. Compare it with Is against the TabPage
    ''' fields, since VB defines no = for TabPage, and two different pages never match by Is even
    ''' when their Text is the same.
    ''' </summary>
    Private _tabPageCurrent As System.Windows.Forms.TabPage
    ''' <summary>
    ''' String-table texts the load and the settings-file dialogs read, at the same offsets the
    ''' sibling plot dialogs use in the same places (button caption, metafile name stems, the
    ''' empty-settings marker, the width-source prefix and the settings-file filter).
    ''' </summary>
    Private Shared ReadOnly LITERAL_35 As String = StringTable.ReadString(44165)
    ''' <summary>
    ''' Like the field above, this is initialized once per application domain, before the first
    ''' DendroFrm is created or a shared member is used. An exception thrown by
    ''' StringTable.ReadString here surfaces as TypeInitializationException, and the type stays
    ''' unusable for the rest of the process.
    ''' </summary>
    Private Shared ReadOnly LITERAL_36 As String = StringTable.ReadString(47322)
    Private Shared ReadOnly LITERAL_37 As String = StringTable.ReadString(47331)
    Private Shared ReadOnly LITERAL_39 As String = StringTable.ReadString(149698)
    Private Shared ReadOnly LITERAL_41 As String = StringTable.ReadString(47352)
    Private Shared ReadOnly LITERAL_43 As String = StringTable.ReadString(47361)
    ''' <summary>
    ''' If this is assigned to a FileDialog's Filter, it must hold description and pattern pairs
    ''' separated by the vertical bar character; otherwise setting Filter throws ArgumentException.
    ''' </summary>
    Private Shared ReadOnly AllFilter As String = StringTable.ReadString(152347)

    ''' <summary>
    ''' Called for layout sections 0 and 1 once every grid setting is loaded, before
    ''' RefreshGridButtons, which sets the grid controls' state itself; the double dendrogram
    ''' dialog has no step here, so a section needs no further work.
    ''' </summary>
    Private Sub UpdateLayoutSection(ByVal Section As Integer)
    End Sub
End Class
End Namespace
