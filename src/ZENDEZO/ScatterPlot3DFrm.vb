' Declares the fields of a Windows Forms form. Most are WithEvents control fields of
' RenlevoControls types, arranged around split containers, a TabControl of TabPage_ pages, a menu
' strip, two context menus, a tooltip and a BackgroundWorker, followed by Private and Friend state
' fields. Types such as AxisParmsType, ScatterPlot3DInType and ScatterPlot3DType are written
' without qualification, so they must resolve through the two Imports here or through
' project-level imports. Each control field stays Nothing until an instance is assigned to it, so
' code that reads a control or relies on a Handles clause has to run after that assignment.
' Because the class is Partial, its other parts share these fields directly.
Imports Reporting.LegendStructures
Imports Reporting.ScatterPlot3DModule

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Every Friend WithEvents field below can be named in a Handles clause. Assigning a different
    ''' instance to the field moves those handlers to the new object, and setting the field to
    ''' Nothing detaches them. If one of these fields is renamed, every Handles clause that names it
    ''' must be renamed too, or the class no longer compiles.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' SplitContainer throws if SplitterDistance is set outside the range left by Panel1MinSize and
    ''' Panel2MinSize. A stored splitter position therefore applies only if it fits the container's
    ''' current size. The same applies to SplitContainer2 and SplitContainer3.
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
    ''' The TabButton_ fields are ButtonOrange controls, separate objects from TabControl1 and its
    ''' pages. There are twelve of them, numbered 1 to 12, against seventeen TabPage_ fields
    ''' numbered 1 to 17. A rule that maps a button number straight to the page with the same number
    ''' therefore cannot reach every page. The declaration order (7, 8, 2, 1, 4, 3, 6, 12 here, then
    ''' 5, 9, 10 and 11 further down) does not follow the numbers either, so code that needs the
    ''' buttons in numeric order has to list them one by one.
    ''' </summary>
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' TabControl1 is the standard Windows Forms TabControl. Setting a TabPage's Visible to False
    ''' does not remove its header from the tab strip. A page leaves the strip only when it is
    ''' removed from TabPages, and TabPages.Insert can put it back at a chosen index. Removing a
    ''' page does not dispose it or the controls on it, so a TabPage_ field and its TabPanel_ keep
    ''' working while the page is out of the control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Each TabPage_n field is declared beside a TabPanel_n field of type PanelLabelTop with the
    ''' same number, and that shared number is a naming link only. A control has at most one parent,
    ''' so adding a TabPanel_ to another page's Controls collection takes it off the page it was on.
    ''' Its Location and Dock are then applied relative to the new parent.
    ''' </summary>
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_15 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_13 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' One ToolTip instance serves every control it is given through SetToolTip. Disposing it
    ''' removes all of those tips at once.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Friend access lets any class in the same assembly that holds a reference to this form read
    ''' or change these controls directly, for example by setting a check box from another form,
    ''' without calling any member of this class. Handlers attached with AddHandler belong to the
    ''' object, not to the field. Unlike Handles clauses, they stay on the old control when a new
    ''' instance is assigned to the field, and they are detached only by RemoveHandler.
    ''' </summary>
    Friend WithEvents Check_Connect As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Spline As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MedSmooth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LOESS As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Poly As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline28 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' ComboBoxNC4 through ComboBoxNC7, like CheckBox3, CheckBox4 and CheckBox5 below, carry
    ''' numbered names instead of the Combo_ or Check_ prefixes used elsewhere, so a text search on
    ''' those prefixes does not find them. CheckBox3 to CheckBox5 still have the same CheckBoxNC
    ''' type as every Check_ field, so a loop that picks controls by type includes them.
    ''' </summary>
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel33 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBoxNC6 As RenlevoControls.ComboBoxNC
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
    ''' The grid check boxes name their axes X and Y here, and Z further down. The grid buttons
    ''' Btn_GridMajorV, Btn_GridMajorH, Btn_GridMinorV and Btn_GridMinorH use V and H instead.
    ''' Nothing in the names pairs a given check box with a given button, so the pairing rests
    ''' entirely on how the fields are used.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataTicksLeft As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' These check boxes are named Check_DataLines with a side, but the buttons declared with them
    ''' further down are Btn_DataRefLinesLeft, Top, Right, Bottom, Front and Back. A search for
    ''' "DataLines" therefore finds only the check boxes, and a search for "DataRefLines" finds only
    ''' the buttons.
    ''' </summary>
    Friend WithEvents Check_DataLinesLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_YFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_XBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_XFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel50 As RenlevoControls.PanelNC
    Friend WithEvents Check_YBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_XBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksTop As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_DataTicksLeft As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents Check_YBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The axis line buttons are of type SplitButton, while the tick, font, shift and format
    ''' buttons beside them are ButtonNC. An array or loop variable typed as ButtonNC can hold these
    ''' SplitButtons only if SplitButton derives from ButtonNC. Grouping them by type alone
    ''' therefore splits each axis's buttons into two sets.
    ''' </summary>
    Friend WithEvents Btn_YFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_XFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_XMeanLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YMeanLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Connect As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Spline As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MedSmooth As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LOESS As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PolyLine As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Although it is named LabelNN, Label56 has the RenlevoControls.LabelNC type. So does every
    ''' other LabelNN field declared in this class, from Label22 up to Label230. Each of them can
    ''' therefore be stored in _labelArray1 as it stands.
    ''' </summary>
    Friend WithEvents Label56 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label141 As RenlevoControls.LabelNC
    Friend WithEvents Label144 As RenlevoControls.LabelNC
    Friend WithEvents Btn_XBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_XFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_YBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_YBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_XBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents PanelNC34 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_14 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC31 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC31 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC28 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC47 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC46 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC61 As RenlevoControls.PanelNC
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_16 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC69 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_17 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_17 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC106 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A ContextMenuStrip appears only where a control's ContextMenuStrip property points to it or
    ''' where code calls Show. Inside an item's Click handler, SourceControl gives the control the
    ''' menu was opened from. The same holds for ContextMenuStrip2.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Eleven TMS6_ items are declared beside ContextMenuStrip1 and eleven TSM2_ items beside
    ''' ContextMenuStrip2. The two prefixes put the letters in a different order, so a search for
    ''' "TSM" finds only the second set and a search for "TMS" only the first. A ToolStripItem has
    ''' one owner at a time, so adding a TMS6_ item to ContextMenuStrip2's Items takes it out of
    ''' ContextMenuStrip1.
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
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' A ToolStripMenuItem whose Enabled is False raises no Click, and one whose Visible is False
    ''' takes no room in the menu. When CheckOnClick is True, each click flips Checked before the
    ''' Click handlers run, so a handler reading Checked already sees the new state.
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
    Friend WithEvents Spin_ExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' LTabPage1, LTabPage3 and LTabPage2 are plain TabPage objects, and LTabPage2 is declared far
    ''' below the other two. Declaration order has no bearing on the order of the tabs: a TabControl
    ''' shows its tabs in the order of its TabPages collection.
    ''' </summary>
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents LTabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LTabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Twenty-one Radio_ fields numbered 1 to 21 are declared in runs that do not follow their
    ''' numbers, such as 5, 14, 9, 4, 18. Radio_2D and Radio_3D are declared later as a separately
    ''' named pair. The numbers do not show which buttons share a container, and for standard radio
    ''' buttons only buttons under the same parent clear each other automatically when one is
    ''' clicked.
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
    Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC120 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
    ''' <summary>
    ''' TextBox_RefLineY2, TextBox_RefLineX2, TextBox_RefLineY1 and TextBox_RefLineX1 are declared
    ''' in the reverse of their numbering. Values taken from them as strings need parsing before use
    ''' as coordinates. CDbl throws InvalidCastException on text that is not a number, while
    ''' Double.TryParse returns False instead. Both read the current culture, so where the comma is
    ''' the decimal mark, "1.5" can come back as 15.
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
    Friend WithEvents HeadingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents TextBox_GLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents LTabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Label179 As RenlevoControls.LabelNC
    Friend WithEvents Label180 As RenlevoControls.LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC75 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents Check_TLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Label187 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_TLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Label191 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_TLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_TLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Spin_TLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_TLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_TLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Label178 As RenlevoControls.LabelNC
    Friend WithEvents Spin_TLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC76 As RenlevoControls.PanelNC
    Friend WithEvents Combo_TrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Label185 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC90 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC89 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC88 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC87 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC91 As RenlevoControls.PanelNC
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
    Friend WithEvents Check_ShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC134 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC133 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC41 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC65 As RenlevoControls.LabelNC
    Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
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
    Friend WithEvents DropDown_TLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents Label204 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC100 As RenlevoControls.PanelNC
    Friend WithEvents DropDown_LegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox_LegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents Label223 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents Label230 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC139 As RenlevoControls.PanelNC
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC101 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC142 As RenlevoControls.PanelNC
    Friend WithEvents Spin_TLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC143 As RenlevoControls.PanelNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC144 As RenlevoControls.PanelNC
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Label225 As RenlevoControls.LabelNC
    ''' <summary>
    ''' For a CheckedListBox the ItemCheck event fires before the checked state changes. A handler
    ''' must therefore read e.NewValue, because GetItemChecked still returns the old state at that
    ''' point. Checking an item and selecting it are separate states. With CheckOnClick left False,
    ''' the first click only selects an item and a second click toggles its check. The same applies
    ''' to every CheckedListBox field that follows.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Items.Add(item) on a CheckedListBox adds the item unchecked, and the overload
    ''' Items.Add(item, True) adds it already checked. Each entry shows its ToString text unless
    ''' DisplayMember names a property. An object of a custom type therefore displays its type name
    ''' unless that type overrides ToString.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' SetItemChecked raises ItemCheck just as a click does. An ItemCheck handler that calls
    ''' SetItemChecked on the same list therefore re-enters itself unless it guards against that.
    ''' SetItemChecked with an index outside 0 to Items.Count - 1 throws
    ''' ArgumentOutOfRangeException, so with three items index 3 already fails.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' CheckedItems and CheckedIndices follow list order, not the order in which items were
    ''' checked: checking item 2 and then item 0 still yields CheckedIndices 0, 2. Removing an item
    ''' moves every later index down by one, so an index saved before a removal can point at a
    ''' different item afterwards.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC97 As RenlevoControls.PanelNC
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Items.Clear drops the checked states together with the entries. Items added again afterwards
    ''' start unchecked unless they are added through the Add overload that takes a checked value.
    ''' </summary>
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC114 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleTrend As RenlevoControls.CheckBoxNC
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
    Friend WithEvents Btn_DataTicksBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents Check_ShowSymbols As RenlevoControls.CheckBoxNC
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
    Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline21 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' TabPage2 and TabPage7 differ from TabPage_2 and TabPage_7 only by the underscore, yet they
    ''' are separate fields that hold separate pages. The same holds for TabPage6, TabPage8 and
    ''' TabPage9 further down against TabPage_6, TabPage_8 and TabPage_9. An edit meant for one
    ''' member of such a pair compiles just as well against the other.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label104 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_NumberMinorTicksX As RenlevoControls.ButtonNC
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
    Friend WithEvents DropDown_ScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBox_LegendEntryOrder and, below, ListBox_DrawOrder are declared as
    ''' RenlevoControls.ListBoxNC, not CheckedListBox. The CheckedListBox behavior described above
    ''' therefore reaches them only where ListBoxNC itself provides members such as ItemCheck or
    ''' SetItemChecked.
    ''' </summary>
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Combo_XAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YBackCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XBackCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_ExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_ExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents Combo_ExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ExNewData As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC67 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC104 As RenlevoControls.PanelNC
    Friend WithEvents Panel_PicBox As RenlevoControls.PanelNC
    Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelCurved_ExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_ExHide As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC108 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC105 As RenlevoControls.PanelNC
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so a DoWork handler must not read or
    ''' set any control on this form. ProgressChanged and RunWorkerCompleted are raised back on the
    ''' thread that called RunWorkerAsync when that thread has a UI synchronization context. Calling
    ''' RunWorkerAsync while IsBusy is True throws InvalidOperationException. CancelAsync works only
    ''' when WorkerSupportsCancellation is True, and ReportProgress works only when
    ''' WorkerReportsProgress is True.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Setting Rtf to text that is not valid RTF throws ArgumentException. Text returns only the
    ''' plain characters, so saving Text instead of Rtf drops the formatting.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Menu_File_OK and Menu_File_Cancel are separate objects from Btn_OK and Btn_Cancel, and each
    ''' raises its own Click. For one handler to serve a menu item and a button, its Handles clause
    ''' has to list both.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Menu_File is a top-level item. The entries that open under it belong to its DropDownItems
    ''' collection, not to MenuStrip1.Items. That collection holds ToolStripItem references, so it
    ''' can mix menu items with the separators declared next to them.
    ''' </summary>
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its name, ToolStripMenuItem1 is a ToolStripSeparator, and so is _MnuFile_15. A loop
    ''' over Menu_File.DropDownItems that casts each entry with DirectCast to ToolStripMenuItem
    ''' throws InvalidCastException when it reaches a separator. TryCast returns Nothing for the
    ''' separator instead, so the loop can skip it.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Btn_Help has the ButtonOrange type, the same as every TabButton_ field. Code that picks out
    ''' tab buttons by type alone would therefore include it, and only the field reference or the
    ''' Name tells it apart.
    ''' </summary>
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Symbols As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Symbols As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_YFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC113 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC117 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC121 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_OrthReg As RenlevoControls.ButtonNC
    Friend WithEvents Check_OrthReg As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LinRegXY As RenlevoControls.ButtonNC
    Friend WithEvents Check_LinRegXY As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_NumCalc As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_RobRegQ As RenlevoControls.ButtonNC
    Friend WithEvents Check_RobRegM As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RobRegQ As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_RobRegM As RenlevoControls.ButtonNC
    Friend WithEvents Spin_PolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ConnectionOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_RowsInSmooth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC165 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC164 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC163 As RenlevoControls.PanelNC
    Friend WithEvents Check_RemoveIntercept As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_MedSmoothFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_MedSmoothFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_SplineFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_SplineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LoessFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_LoessFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_PolyFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_PolyFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC173 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC172 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC171 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC170 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC174 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ConnectFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_FillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_LoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel_RefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents Btn_Line45 As RenlevoControls.SplitButton
    Friend WithEvents Check_Line45 As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_Line45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_Line45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Line45Fill As RenlevoControls.SplitButton
    Friend WithEvents Spin_Line45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_FrameLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ZMeanLine As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZMeanLine As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The four outer legend margins are named Spin_LegendMargin plus a side, while
    ''' Spin_LegMargInTop, Left, Right, Bottom and Spin_LegMargInBetweenColumns use a shorter form.
    ''' Spin_LegendMargSymText uses a third form. A search for "LegendMargin" finds only the four
    ''' outer fields, and a search for "LegMargIn" finds only the five shorter ones.
    ''' </summary>
    Friend WithEvents Spin_LegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label24 As RenlevoControls.LabelNC
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents Label22 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Label229 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents Label203 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
    Friend WithEvents Label173 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_GLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_InteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_BackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC71 As RenlevoControls.PanelNC
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents Check_BackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC71 As RenlevoControls.LabelNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ExZIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Combo_ExZMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC72 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExZMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC73 As RenlevoControls.LabelNC
    Friend WithEvents Btn_DataBarsFront As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataBarsBack As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC76 As RenlevoControls.LabelNC
    Friend WithEvents Check_DataBarsFront As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsBack As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_DataRefLinesFront As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesBack As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC75 As RenlevoControls.LabelNC
    Friend WithEvents Check_DataLinesFront As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesBack As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ZMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XMeanFill As RenlevoControls.ButtonNC
    Friend WithEvents Check_YMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ZMeanFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ZFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ZFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ZFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ZFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC26 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' X and Y each have Front and Back sets of axis controls, but Z has only Front fields:
    ''' Check_ZFrontLine, Check_ZFrontMajorTicks, Check_ZFrontMinorTicks, Check_ZFrontTickLabels and
    ''' Check_ZFrontLabel, with the matching ZFront buttons and combos. No ZBack field is declared,
    ''' so a loop over both faces of all three axes finds nothing for the Z back face.
    ''' </summary>
    Friend WithEvents Check_ZFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC32 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents Btn_ZFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Combo_ZFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC37 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC39 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_ZFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ZFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC42 As RenlevoControls.PanelNC
    Friend WithEvents DropDown_ScaleZ As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC44 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LogBaseZ As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatZ As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC49 As RenlevoControls.PanelNC
    Friend WithEvents Combo_ZAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ZAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
    Friend WithEvents Btn_ExtendZAxis As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline49 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC77 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC78 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC25 As RenlevoControls.PanelNC
    Friend WithEvents Btn_GridMinorZ As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorZ As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline53 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MinorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents TabControlNC3 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC80 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Each of the six wall faces (Back, Front, Left, Right, Floor and Ceiling) has its own
    ''' Check_Wall, Btn_WallFill, Btn_WallBorder, Spin_WallTransparency and Spin_WallWidth field,
    ''' thirty controls in all. They are separate fields, so code that treats the walls alike has to
    ''' name each face's five fields or collect them into an array first.
    ''' </summary>
    Friend WithEvents Spin_WallTransparencyCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC96 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillCeiling As RenlevoControls.SplitButton
    Friend WithEvents LabelNC97 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderCeiling As RenlevoControls.SplitButton
    Friend WithEvents LabelNC98 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC99 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC100 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so Btn_WallFillFloor in code refers to this
    ''' Btn_WallFillFLoor field. Declaring another member spelled Btn_WallFillFloor in this class
    ''' would clash with it instead of creating a new field.
    ''' </summary>
    Friend WithEvents Btn_WallFillFLoor As RenlevoControls.SplitButton
    Friend WithEvents LabelNC101 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderFloor As RenlevoControls.SplitButton
    Friend WithEvents LabelNC102 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_WallFloor As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_WallCeiling As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC51 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC88 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyRight As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC89 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillRight As RenlevoControls.SplitButton
    Friend WithEvents LabelNC90 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderRight As RenlevoControls.SplitButton
    Friend WithEvents LabelNC91 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC53 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC92 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC93 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillLeft As RenlevoControls.SplitButton
    Friend WithEvents LabelNC94 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderLeft As RenlevoControls.SplitButton
    Friend WithEvents LabelNC95 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline66 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_WallLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_WallRight As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC36 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC84 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyFront As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC85 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillFront As RenlevoControls.SplitButton
    Friend WithEvents LabelNC86 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderFront As RenlevoControls.SplitButton
    Friend WithEvents LabelNC87 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC50 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC81 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyBack As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC83 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillBack As RenlevoControls.SplitButton
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderBack As RenlevoControls.SplitButton
    Friend WithEvents LabelNC82 As RenlevoControls.LabelNC
    Friend WithEvents Check_WallFront As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_WallBack As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline55 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_WallWidthBack As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthFront As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
    Friend WithEvents Btn_CustomLightColor As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline68 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC79 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LightingScheme As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_UseCustomLightColor As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_FillStripsZ As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_FillStripsX As RenlevoControls.SplitButton
    Friend WithEvents Check_FillStripsX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_FillStripsY As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC103 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FillStripsTransparencyX As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC60 As RenlevoControls.PanelNC
    Friend WithEvents Btn_FillStripsZ As RenlevoControls.SplitButton
    Friend WithEvents LabelNC105 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FillStripsTransparencyZ As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    Friend WithEvents Btn_FillStripsY As RenlevoControls.SplitButton
    Friend WithEvents LabelNC104 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FillStripsTransparencyY As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC106 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Ten Combo_ fields end in CrossesX, CrossesY or CrossesZ. The X and Y front and back faces
    ''' each have one for each of the other two axes, and the Z front face has CrossesX and
    ''' CrossesY. No field exists for an axis crossing itself.
    ''' </summary>
    Friend WithEvents Combo_ZFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC108 As RenlevoControls.LabelNC
    Friend WithEvents Combo_XBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC107 As RenlevoControls.LabelNC
    Friend WithEvents Combo_YFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC113 As RenlevoControls.LabelNC
    Friend WithEvents Combo_YBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC114 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC112 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC111 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC110 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC109 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline69 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DPerspectiveAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_Autofit As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC120 As RenlevoControls.LabelNC
    Friend WithEvents Spin_3DZoom As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC115 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Reset3DOrientation As RenlevoControls.ButtonNC
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
    Friend WithEvents Btn_RemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline70 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_AddWallsAxesToSides As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline71 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_DimWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DimDepth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DimHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC116 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC117 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC118 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC122 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC121 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC119 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC63 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline72 As RenlevoControls.HeadingUnderline
    Friend WithEvents Radio_2D As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_3D As RenlevoControls.RadioButtonNC
    Friend WithEvents LabelNC123 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC124 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LoadInteractiveWindow As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC68 As RenlevoControls.PanelNC
    Friend WithEvents Btn_MultRegLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MultRegFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline73 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ResidsFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_MultRegLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Resids As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MultRegFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ProbEllipLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ConBandLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents DropDown_FillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ProbEllipFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CLFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ConBandFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PLFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Spin_AlphaProbEllip As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaCL As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaConBand As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaPL As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
    Friend WithEvents Check_ProbEllipFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ConBandFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_CLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_PLFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_CLFill As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ProbEllipLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ConBandLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_PLLine As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The six CheckBox_Reg fields use the prefix CheckBox_ rather than Check_, so a search for
    ''' "Check_" does not find them. They still have the CheckBoxNC type, so a loop that picks check
    ''' boxes by type includes them.
    ''' </summary>
    Friend WithEvents CheckBox_RegXZ As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox_RegXSquared As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox_RegZSquared As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox_RegZ As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox_RegX As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox_RegInt As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' Class-level Dim fields are Private to this class. Integer fields start at 0 and Boolean
    ''' fields at False, so any code that reads them before setting them sees those values.
    ''' </summary>
    Dim _intValue1 As Integer
    ''' <summary>
    ''' Array fields start as Nothing. Until code assigns them or ReDims them, reading Length or any
    ''' element throws NullReferenceException. ReDim without Preserve discards the elements already
    ''' held. The same holds for every array field declared below.
    ''' </summary>
    Dim _stringArray1() As String
    Dim _stringArray2() As String
    Dim _intValue2 As Integer
    ''' <summary>
    ''' Starts at 0, and 0 is also a valid index into a zero-based array or list. A zero here on its
    ''' own does not show that nothing has been set. The same applies to ItemCount below.
    ''' </summary>
    Dim _ghostAction As Integer

    ''' <summary>
    ''' Friend, so any code in the assembly can read or change the identifier this form carries, not
    ''' only the form itself.
    ''' </summary>
    Friend _formId As Integer
    '------------------------------------------------------------------------------------------------------------------------------------------------------------
    Friend AxisParmsX As AxisParmsType    'The axis parameter structure.
    ''' <summary>
    ''' _axisParms2 has the same type as AxisParmsX, but it is a separate field. If AxisParmsType is
    ''' a Structure, assigning one field to the other copies the value, and later changes to one are
    ''' not seen in the other. If it is a Class, the same assignment makes both names refer to one
    ''' object, and a change through either shows in both.
    ''' </summary>
    Friend _axisParms2 As AxisParmsType    'The axis parameter structure.
    Friend _symbolGroupsStructure As SymbolGroupsStructure  'The symbol group structure.
    ''' <summary>
    ''' Whether assigning one of these fields copies its contents or shares them depends on whether
    ''' its type is declared as a Structure or a Class. For a Structure, changing a member through a
    ''' copy returned by a property or function leaves the field untouched. For a Class, every
    ''' holder of the reference sees the change.
    ''' </summary>
    Friend _symbolStructure As SymbolStructure
    Friend _textLineStructure As TextLineStructure
    Friend _tickmarkStructure As TickmarkStructure
    ''' <summary>
    ''' A Friend Integer that any code in the assembly can set to any value from -2,147,483,648 to
    ''' 2,147,483,647. With Visual Basic's default integer overflow checking, adding 1 to the top
    ''' value throws OverflowException instead of wrapping.
    ''' </summary>
    Friend _intValue5 As Integer
    Friend _fillStructure As FillStructure   'The fill pattern structure.
    ''' <summary>
    ''' If FillGroupsStructure or LineGroupsStructure is a Structure that contains an array field,
    ''' assigning the structure copies only the array reference. Both copies then share the same
    ''' elements, so a change made to an element through one copy shows in the other.
    ''' </summary>
    Friend _fillGroupsStructure As FillGroupsStructure
    Friend _lineGroupsStructure As LineGroupsStructure
    ''' <summary>
    ''' If LineAddEndsType or BarType is an Enum, these fields start at the value 0. That value is
    ''' whichever member is defined as 0, or an unnamed 0 if no member has that value.
    ''' </summary>
    Friend _lineAddEndsType As LineAddEndsType
    Friend _barType As BarType
    Friend _ghostLinePart As Integer
    Friend _numberFormatStructure As NumberFormatStructure
    ''' <summary>
    ''' A Friend Boolean, so code elsewhere in the assembly can flip it while this form is running.
    ''' </summary>
    Friend _flag1 As Boolean
    ''' <summary>
    ''' _plotSettings and Plot have different declared types, ScatterPlot3DInType and
    ''' ScatterPlot3DType. One can be assigned to the other only through a conversion between those
    ''' types, not directly.
    ''' </summary>
    Friend _plotSettings As ScatterPlot3DInType

    ''' <summary>
    ''' Starts at 0, not at -1, the value ListBox.SelectedIndex and ComboBox.SelectedIndex return
    ''' when nothing is selected. A value copied from one of those properties can therefore be -1,
    ''' and it has to be checked before it is used as an index.
    ''' </summary>
    Dim SelectedSymbolIndex As Integer
    Dim _intValue13 As Integer
    Dim _intValue14 As Integer
    ''' <summary>
    ''' _auxMajorEnabled here and _auxMinorEnabled below are Integers, not Booleans. A value stored
    ''' from True reads back as -1, so a test against 1 would not match it.
    ''' </summary>
    Dim _auxMajorEnabled As Integer
    Dim _intValue16 As Integer
    Dim _intValue17 As Integer
    Dim _auxMinorEnabled As Integer
    ''' <summary>
    ''' Plot is Friend, and _plotSettings above is too. Code outside this class can replace either
    ''' reference at any time, so a value cached from one of them can go stale.
    ''' </summary>
    Friend Plot As ScatterPlot3DType
    ''' <summary>
    ''' _text1 starts as Nothing, which the _statusText note below does not cover. Len(_text1) and
    ''' String.IsNullOrEmpty(_text1) both accept Nothing, returning 0 and True, while _text1.Length
    ''' throws NullReferenceException.
    ''' </summary>
    Dim _text1 As String
    ''' <summary>
    ''' _comboBoxArray1 and _comboBoxArray2 hold ComboBoxNC references only. Controls typed
    ''' otherwise, even if they look alike on screen, cannot be stored in them.
    ''' </summary>
    Dim _comboBoxArray1() As RenlevoControls.ComboBoxNC
    Dim _comboBoxArray2() As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Visual Basic ReDim takes the upper bound, not the length. ReDim _spinBoxArray1(5) creates
    ''' six elements, indexed 0 to 5. ReDim Preserve _spinBoxArray1(6) then allocates a
    ''' seven-element array, copies the six existing references into it and leaves index 6 as
    ''' Nothing.
    ''' </summary>
    Dim _spinBoxArray1() As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The element type is LabelNC, so this array cannot take Label6, Label7, Label8, Label11,
    ''' Label13, Label15, Label17 or Label18. Those are declared as plain
    ''' System.Windows.Forms.Label.
    ''' </summary>
    Dim _labelArray1() As RenlevoControls.LabelNC
    ''' <summary>
    ''' The element type is System.Windows.Forms.Button. A ButtonNC, ButtonOrange or SplitButton can
    ''' be stored here only if that type derives from Button, and otherwise the assignment does not
    ''' compile.
    ''' </summary>
    Dim _buttonArray1() As System.Windows.Forms.Button
    ''' <summary>
    ''' If an Integer field here is set from a Double through CInt, halves round to the nearest even
    ''' number: CInt(2.5) gives 2 and CInt(3.5) gives 4. Math.Floor or a Math.Round call with an
    ''' explicit MidpointRounding mode gives different results for the same values.
    ''' </summary>
    Dim _intValue20 As Integer
    ''' <summary>
    ''' Until it is assigned, this field and _defaultSplitterDistance are 0. Applying 0 as a
    ''' SplitterDistance asks for a first panel 0 pixels wide, which is below the SplitContainer's
    ''' default Panel1MinSize of 25.
    ''' </summary>
    Dim _savedSplitterDistance As Integer
    ''' <summary>
    ''' SplitterDistance counts pixels from the left edge when Orientation is Vertical, the default,
    ''' and from the top edge when it is Horizontal. A distance saved under one orientation
    ''' therefore describes a different split if the orientation has changed before it is applied.
    ''' </summary>
    Dim _defaultSplitterDistance As Integer
    ''' <summary>
    ''' These String fields start as Nothing. Calling an instance member such as Length or Trim on
    ''' one of them throws NullReferenceException until it is assigned.
    ''' </summary>
    Dim _statusText As String
    Dim _text3 As String
    Dim _text4 As String
    Dim _text5 As String
    Dim _flag6 As Boolean
    Dim _flag7 As Boolean

End Class
End Namespace
