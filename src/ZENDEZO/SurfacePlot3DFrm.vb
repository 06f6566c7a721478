' Declares the fields of a sealed Windows Forms window, split across partial class files, that
' surrounds a Nevron NChartControl with a large set of option controls. Most fields are WithEvents
' references to controls and components. Their names group them into families for titles, axis
' sides (X, Y and Z, front and back), grids, walls, lighting, legend, reference lines and symbols,
' comments and draw order. The rest are Private or Friend working state: axis and legend settings,
' tick counts, control arrays, index maps, splitter positions, text and flags. No field has an
' initializer, so each holds its type's default until other code of the class assigns it.
' Declaration order has no effect on layout, tab order or menu order.
Imports RenlevoControls
Imports RenlevoControls.Variables
Imports RenlevoControls.Commands
Imports RenlevoControls.Stats
Imports RenlevoControls.Formulas.MathUtilityRoutines
Imports RenlevoControls.DataTable
Imports RenlevoControls.Utility

Imports Nevron.Drawing
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.System
Imports System.ComponentModel

Imports Reporting.LegendStructures
Imports Reporting.SurfacePlotBuilder
Imports RenlevoControls.FormDefaults

Imports ZENDEZO.DrawInstructions
Imports RenlevoControls.Utility_Charts
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Nevron.Chart.Windows

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Components created with this container as their owner are disposed together with it.
    ''' Controls on the form are disposed through the form's own Controls collection instead.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every WithEvents field below is read and written through a hidden property. Assigning a new
    ''' instance to one detaches all Handles-clause handlers from the old object and attaches them
    ''' to the new one. Setting one to Nothing silently stops those handlers from firing.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' SplitContainer1, SplitContainer2 and SplitContainer3 are three separate containers. Each
    ''' shows its content through its own Panel1 and Panel2, and a SplitContainer's Controls
    ''' collection accepts only those two panels. A control meant to appear in a split area
    ''' therefore has to be added to one of the panels, not to the container itself.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' When one split container sits inside a panel of another, resizing the outer one changes the
    ''' space the inner one has along its split. That narrows the range of splitter positions the
    ''' inner one will accept at that moment.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    ''' <summary>
    ''' The TabButton_ fields are not held in any array or collection here. Code that loops over
    ''' them has to go through the Controls collection of a shared parent, if they share one, or
    ''' name each field in turn.
    ''' </summary>
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_Cancel and Btn_OK are plain field declarations. Nothing here makes either the form's
    ''' AcceptButton or CancelButton or gives it a DialogResult. Enter and Escape only act on them
    ''' once those form properties are assigned.
    ''' </summary>
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The numeric suffixes of the TabButton_ and TabPage_ fields do not form matching sets:
    ''' TabPage fields run up to 17, while TabButton fields stop at 12. Code that pairs a button
    ''' with a page by suffix must handle suffixes that have no partner.
    ''' </summary>
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A standard TabControl. Changing its SelectedIndex or SelectedTab raises Selecting and
    ''' SelectedIndexChanged even when the change is made from code.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Each TabPage_n is declared beside a PanelLabelTop named TabPanel_n with the same suffix. A
    ''' TabPage shows its children only while it is in a TabControl's TabPages collection. Setting
    ''' its Visible to False does not remove its tab header, so hiding a page from the strip means
    ''' removing it from TabPages; the page keeps its child controls and can be added back.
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
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' A ToolTip stores each control's tip text itself, keyed by control and set through
    ''' SetToolTip; the text is not a property of the control. Replacing a control with a new
    ''' instance leaves the new one without a tip until SetToolTip is called for it.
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
    ''' Panel33 and Panel35 are each followed by two check boxes, a combo box and a button.
    ''' Declaration order does not decide which controls a panel contains; each control's Parent
    ''' does.
    ''' </summary>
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
    ''' <summary>
    ''' Title controls come in matching sets of a check box, a combo box, a font button and a shift
    ''' button, one set each for Legend, TitleTop1, TitleTop2, TitleBottom1 and TitleBottom2. The
    ''' shift buttons are declared further down. The names are the only link between the members of
    ''' a set, since no array or structure in these declarations groups them.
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
    ''' <summary>
    ''' Grid visibility check boxes exist for X and Y here and for Z further down, each with a major
    ''' and a minor variant. The matching style buttons are named H, V and Z (Btn_GridMajorH,
    ''' Btn_GridMinorV and so on), and the declarations alone do not say whether H or V corresponds
    ''' to X or Y.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Axis label controls are declared per axis side: XFront, XBack, YFront, YBack and ZFront.
    ''' Each side has a check box, a combo box, a font button and a shift button, scattered through
    ''' the declarations. Z has only a front side.
    ''' </summary>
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
    ''' <summary>
    ''' Tick style buttons, Btn_..MajorTick and Btn_..MinorTick, exist for the same five axis sides.
    ''' Each matches a check box of the same side and kind, such as Btn_XBackMinorTick with
    ''' Check_XBackMinorTicks. The check box names end in a plural s that the button names lack,
    ''' which matters when searching by name.
    ''' </summary>
    Friend WithEvents Btn_XBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontMinorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The RefLab buttons form triples per axis side: Font and Shift here, and Format further down.
    ''' They cover the same five sides as the axis labels, so a change to one side usually has to be
    ''' checked against the other four.
    ''' </summary>
    Friend WithEvents Btn_YFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontRefLabFont As RenlevoControls.ButtonNC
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
    ''' <summary>
    ''' Axis line visibility is a check box per side, such as Check_XFrontLine, while the line's
    ''' style is set through a SplitButton such as Btn_XFrontAxisLine. The two are separate
    ''' controls, and each keeps its own state.
    ''' </summary>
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
    ''' SplitButton fields cover style settings: axis lines, grids, fills, frames, walls, light
    ''' color and reference marks. Font, shift and format settings use ButtonNC. Each field is
    ''' declared with its own type, so a SplitButton field and a ButtonNC field are not
    ''' interchangeable in code unless one type derives from the other.
    ''' </summary>
    Friend WithEvents Btn_YFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_XFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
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
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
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
    ''' <summary>
    ''' TabPage_6, TabPage_16 and TabPage_12 are declared together. A page's position among the tabs
    ''' comes from its place in the TabControl's TabPages collection, not from these suffixes or
    ''' this order.
    ''' </summary>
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
    ''' <summary>
    ''' The legend frame and the legend fill each pair a check box with a SplitButton, and a single
    ''' Spin_LegendTransparency sits beside them. The same check box plus SplitButton pattern recurs
    ''' for the background, the interior, the walls and the fill strips.
    ''' </summary>
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A ContextMenuStrip only appears when it is assigned to a control's ContextMenuStrip property
    ''' or shown explicitly. Declaring it here does not attach it to anything.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Two families of menu items share this block: TMS6_1 to TMS6_11 and TSM2_1 to TSM2_11, eleven
    ''' each, with different prefixes. A ToolStripItem belongs to one ToolStrip at a time; adding it
    ''' to a second strip's Items removes it from the first. One item therefore cannot appear in two
    ''' menus at once.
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
    ''' Each TSM2_n and TMS6_n is a separate field with its own WithEvents property, so handlers are
    ''' attached item by item. A handler that lists several items in its Handles clause can tell
    ''' them apart only through its sender argument.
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
    ''' Twenty-one RadioButtonNC fields, Radio_1 to Radio_21, are declared out of numeric order, and
    ''' the declaration order carries no meaning. With standard radio-button behaviour, automatic
    ''' exclusivity applies only among buttons in the same parent container, so the grouping comes
    ''' from where they are placed, not from their numbers.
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
    Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A reference line is given by two points, (X1, Y1) and (X2, Y2), each coordinate in its own
    ''' text box field, declared in the order Y2, X2, Y1, X1. Values read from the boxes' Text are
    ''' strings, so they must be parsed into numbers, and empty or non-numeric entries must be
    ''' handled at that point.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC38 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC43 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC44 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefLineX1 As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Reference lines, reference symbols and comments each have an add button, a delete button and
    ''' a CheckedListBox: Btn_AddLine, Btn_DeleteLine and ListBox_ExtraLines, and likewise for
    ''' symbols and comments. Removing an item from a CheckedListBox moves every later item down one
    ''' index, and each item's checked state moves with it.
    ''' </summary>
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
    ''' <summary>
    ''' A comment is described by its text and by a horizontal and a vertical location typed into
    ''' text boxes. Its angle and its horizontal and vertical shifts come from spin boxes. The
    ''' location and the shift therefore use different kinds of controls, and each has to be read in
    ''' its own way.
    ''' </summary>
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
    ''' <summary>
    ''' A reference symbol is placed by a single point, TextBox_RefSymbolX and TextBox_RefSymbolY,
    ''' unlike a reference line's two points. Its label comes from TextBox_RefSymbolLabel further
    ''' down.
    ''' </summary>
    Friend WithEvents TextBox_RefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC53 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_RefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC55 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC57 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC59 As RenlevoControls.LabelNC
    Friend WithEvents Btn_RefSym As RenlevoControls.SplitButton
    ''' <summary>
    ''' LTabPage2, TabPage1, TabPage2, TabPage7, TabPage8 and TabPage9 are separate from the
    ''' TabPage_n fields. Visual Basic identifiers ignore case but not underscores, so TabPage1 and
    ''' TabPage_1 are two different fields.
    ''' </summary>
    Friend WithEvents LTabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Label179 As RenlevoControls.LabelNC
    Friend WithEvents Label180 As RenlevoControls.LabelNC
    Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
    Friend WithEvents Panel13 As RenlevoControls.PanelNC
    Friend WithEvents Label202 As RenlevoControls.LabelNC
    ''' <summary>
    ''' VLabel and SLabel controls run in parallel. Each has a color source drop-down, a shift
    ''' button and a font button, plus variants whose names end in I: for VLabel, length and width
    ''' spins and shift and font buttons; for SLabel, shift and font buttons and a symbol size spin.
    ''' </summary>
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
    ''' <summary>
    ''' The custom-setting check boxes use the shorter VLab and SLab prefixes, while most other
    ''' controls here use VLabel and SLabel; Check_SLabelCustomSize is the exception. VLab has four
    ''' of these boxes (Length, Width, Layout, Font) and SLab has two plus Check_SLabelCustomSize. A
    ''' name search must try both spellings.
    ''' </summary>
    Friend WithEvents Check_VLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel11 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC96 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Spin_VLabelWidth and Spin_VLabelLength have I-suffixed twins, Spin_VLabelWidthI and
    ''' Spin_VLabelLengthI, declared earlier. The two of a pair are separate controls, and each
    ''' holds its own value.
    ''' </summary>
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
    Friend WithEvents TextBox_ValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Legend options come in two parallel sets with inconsistent suffixes. The display and size
    ''' drop-downs pair Grp with RefSym (DropDown_LegendDispSymGrp and
    ''' DropDown_LegendDispSymRefSym). The new-column, spacing and title controls pair Value with
    ''' RefSym (Check_LegendNewColValue and Check_LegendNewColRefSym). Spin_VLabVSpace and
    ''' Spin_RLabVSpace are the spacing spins.
    ''' </summary>
    Friend WithEvents Check_LegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_SLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_SLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_SLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' A second legend title set (Check_LegendShowTitle2, Combo_Legend2, Btn_Legend2Font,
    ''' Btn_Legend2Shift) mirrors the first. Check_LegendShowTitle and the earlier Check_Legend are
    ''' two distinct check boxes, each with its own state.
    ''' </summary>
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' For every CheckedListBox, ItemCheck is raised before the item's state changes. A handler
    ''' that reads CheckedItems or GetItemChecked there sees the old state, and the new one is only
    ''' in the event's NewValue. Checked state and selection are separate, so SelectedIndex says
    ''' nothing about which items are checked.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' ListBox_LegendExtraSymbols and ListBox_LegendExtraLines are separate from
    ''' ListBox_ExtraSymbols and ListBox_ExtraLines. Nothing in the declarations keeps their items
    ''' in step, so if the lists are meant to match, every addition or removal in one has to be
    ''' repeated in the other.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_LegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_LegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each of X, Y and Z has its own NumberMajorTicks, NumberMinorTicks and Extend buttons, and
    ''' its own Scale, LogBase and LogFormat drop-downs. The Z members are declared much further
    ''' down than the X and Y ones.
    ''' </summary>
    Friend WithEvents Btn_NumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksX As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Where a Scale drop-down selects a logarithmic axis, the base taken from the matching LogBase
    ''' drop-down has to be greater than 0 and not 1, and the axis range has to stay above 0, since
    ''' the logarithm of 0 or of a negative number is undefined.
    ''' </summary>
    Friend WithEvents DropDown_ScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_ScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC43 As RenlevoControls.PanelNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Btn_PaintUp, Btn_PaintDown, Btn_PaintFirst and Btn_PaintLast sit beside ListBox_DrawOrder.
    ''' If they reorder its items, moving an item means removing and re-inserting it, which changes
    ''' the selection, so the moved item has to be selected again at its new index. An up move at
    ''' index 0 and a down move at the last index have nowhere to go.
    ''' </summary>
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Axis bounds are entered as a Min and a Max combo box for each of X, Y and Z. Nothing in
    ''' these declarations stops a minimum from exceeding its maximum, so that check belongs where
    ''' the values are read.
    ''' </summary>
    Friend WithEvents Combo_XAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Each axis side has combo boxes for where it crosses the other two axes. XFront, XBack,
    ''' YFront and YBack cross Z as well as their opposite axis, and ZFront crosses X and Y, giving
    ''' ten crossing combo boxes spread through the declarations.
    ''' </summary>
    Friend WithEvents Combo_YFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YBackCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XBackCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC24 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC27 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC25 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline6 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' The Ex controls give each of X, Y and Z a Min and Max combo box and an IntsOnly check box. A
    ''' single Spin_ExNumPoints, Btn_ExNewData and Check_ExActualSize sit beside them.
    ''' </summary>
    Friend WithEvents Check_ExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_ExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC35 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC36 As RenlevoControls.LabelNC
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
    ''' <summary>
    ''' Setting SplitterDistance outside the range allowed by Panel1MinSize, Panel2MinSize and the
    ''' container's current size along the split raises an exception.
    ''' </summary>
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC104 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Panel_PicBox is declared as a PanelNC, not a PictureBox, despite its name.
    ''' </summary>
    Friend WithEvents Panel_PicBox As RenlevoControls.PanelNC
    Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelCurved_ExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_ExHide As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC108 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC105 As RenlevoControls.PanelNC
    ''' <summary>
    ''' DoWork runs on a thread-pool thread. Controls on this form must not be touched there, and
    ''' results should come back through ReportProgress or the Result of RunWorkerCompleted.
    ''' ProgressChanged and RunWorkerCompleted are raised on the thread that called RunWorkerAsync
    ''' when that is the UI thread. Calling RunWorkerAsync while IsBusy is True throws
    ''' InvalidOperationException. Cancellation only takes effect if DoWork checks
    ''' CancellationPending itself.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Text and Rtf hold the same content in two forms. Assigning Text drops any formatting held in
    ''' Rtf.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Keyboard shortcuts on the items of this MenuStrip work only while the strip is attached to
    ''' the form, even when the strip is hidden.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Menu items are nested through each parent's DropDownItems collection, not through
    ''' declaration order. Menu_File_Cancel is declared after Panel_Help, yet its place in the menu
    ''' comes from the collection it was added to.
    ''' </summary>
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripMenuItem1 is a ToolStripSeparator despite its name, as is _MnuFile_15. A separator
    ''' cannot be cast to ToolStripMenuItem, so a loop over DropDownItems that casts each entry must
    ''' skip separators, for example with TypeOf or TryCast.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Menu_File_OK and Menu_File_Cancel are separate items from Btn_OK and Btn_Cancel. Each raises
    ''' its own Click, so a menu item and its button act the same only if their handlers lead to the
    ''' same code.
    ''' </summary>
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Btn_Help, Menu_Help_Plot and Menu_Help_CommonComponents are three separate controls, each
    ''' raising its own Click.
    ''' </summary>
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_YFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' CheckBoxNC is used here as elsewhere. Setting Checked from code still raises CheckedChanged.
    ''' </summary>
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The chart control keeps its own document, charts and series. Settings shown in this window
    ''' only reach it through code that copies them across.
    ''' </summary>
    Friend WithEvents NChartControl1 As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents Label167 As RenlevoControls.LabelNC
    Friend WithEvents Label218 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Legend spacing comes from two sets of four spin boxes, Spin_LegendMargin (Top, Right, Left,
    ''' Bottom) and Spin_LegMargIn (Bottom, Right, Top, Left), plus Spin_LegMargInBetweenColumns and
    ''' Spin_LegendMargSymText. The prefixes differ, LegendMargin against LegMargIn, and so do the
    ''' declaration orders, so code mapping them to four sides must go by name.
    ''' </summary>
    Friend WithEvents Spin_LegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Label231 As RenlevoControls.LabelNC
    Friend WithEvents Label220 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Label219 As RenlevoControls.LabelNC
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
    ''' <summary>
    ''' Btn_GLabelFont and the earlier Spin_GLabelSymbolSize are the only controls with the GLabel
    ''' prefix, and they are declared far apart.
    ''' </summary>
    Friend WithEvents Btn_GLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_InteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC71 As RenlevoControls.PanelNC
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label20 As RenlevoControls.LabelNC
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents Check_BackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC71 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The border spins are declared Right, Left, Bottom, Top, unlike either legend margin set.
    ''' Each side is a separate control, so code that maps them to a four-sided value has to match
    ''' each one by name, not by position.
    ''' </summary>
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ExZIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Combo_ExZMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ExZMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ZFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ZFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksZ As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ZFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ZFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ZFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ZFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ZFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ZFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Combo_ZFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ZFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_ZFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ZFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_ScaleZ As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseZ As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ZAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ZAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ExtendZAxis As RenlevoControls.ButtonNC
    Friend WithEvents Btn_GridMinorZ As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorZ As RenlevoControls.SplitButton
    Friend WithEvents Check_MinorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridZ As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' TabControlNC3 is a second tab control besides TabControl1. TabPage8 and TabPage9 are
    ''' standard TabPage fields, and which tab control shows them depends on which TabPages
    ''' collection holds them, not on their names.
    ''' </summary>
    Friend WithEvents TabControlNC3 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC80 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Each of the six walls (Front, Back, Left, Right, Floor, Ceiling) has the same five controls:
    ''' a check box, a fill SplitButton, a border SplitButton, a transparency spin and a width spin,
    ''' thirty fields in all. A change to one wall's handling usually has to be repeated for the
    ''' other five.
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
    ''' Btn_WallFillFLoor carries a capital L in the middle. Visual Basic identifiers ignore case,
    ''' so Btn_WallFillFloor names this same field, and no second field can be declared with that
    ''' spelling.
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
    Friend WithEvents Spin_WallTransparencyBack As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_WallFillBack As RenlevoControls.SplitButton
    Friend WithEvents Btn_WallBorderBack As RenlevoControls.SplitButton
    Friend WithEvents Check_WallFront As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_WallBack As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_WallWidthBack As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_WallWidthFront As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Lighting uses DropDown_LightingScheme, Check_UseCustomLightColor and the
    ''' Btn_CustomLightColor SplitButton. The custom color keeps its value whether or not the check
    ''' box is set.
    ''' </summary>
    Friend WithEvents Btn_CustomLightColor As RenlevoControls.SplitButton
    Friend WithEvents DropDown_LightingScheme As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_UseCustomLightColor As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Fill strips exist for X, Y and Z, each with a check box, a SplitButton and a transparency
    ''' spin. The members of one axis are declared apart, so the Z check box comes before the X and
    ''' Y controls.
    ''' </summary>
    Friend WithEvents Check_FillStripsZ As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_FillStripsX As RenlevoControls.SplitButton
    Friend WithEvents Check_FillStripsX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_FillStripsY As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_FillStripsTransparencyX As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_FillStripsZ As RenlevoControls.SplitButton
    Friend WithEvents Spin_FillStripsTransparencyZ As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_FillStripsY As RenlevoControls.SplitButton
    Friend WithEvents Spin_FillStripsTransparencyY As RenlevoControls.SpinBoxNC
    Friend WithEvents Combo_ZFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YBackCrossesZ As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' The view is held in five spin boxes (elevation, viewer rotation, perspective angle,
    ''' rotation, zoom) and Check_Autofit. Btn_Reset3DOrientation is a separate button, and each
    ''' spin keeps its value until code changes it.
    ''' </summary>
    Friend WithEvents Spin_3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DPerspectiveAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_Autofit As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_3DZoom As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_Reset3DOrientation As RenlevoControls.ButtonNC
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Btn_RemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AddWallsAxesToSides As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Spin_DimWidth, Spin_DimDepth and Spin_DimHeight are three independent controls. Nothing here
    ''' links their values or keeps them in proportion.
    ''' </summary>
    Friend WithEvents Spin_DimWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DimDepth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DimHeight As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' With standard radio-button behaviour, Radio_2D and Radio_3D exclude each other only if they
    ''' share a parent container, and both can read False until one of them has been checked.
    ''' </summary>
    Friend WithEvents Radio_2D As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_3D As RenlevoControls.RadioButtonNC
    Friend WithEvents Btn_LoadInteractiveWindow As RenlevoControls.ButtonNC
    Friend WithEvents Combo_SmoothFactor As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ObsPerGridPt As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Three gradient zone radios (Axis, Number, Stops) come with Spin_NumGradientZones alongside.
    ''' The spin box keeps its value whichever radio is selected.
    ''' </summary>
    Friend WithEvents Radio_GradientZonesAxis As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_GradientZonesNumber As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_GradientZonesStops As RenlevoControls.RadioButtonNC
    Friend WithEvents Btn_GradientFill As RenlevoControls.SplitButton
    Friend WithEvents Spin_GradientTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_GradientResolution As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_ShowSurfaceGradient As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SmoothGradient As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SmoothShading As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Surface lines use Check_ShowSurfaceLines, DropDown_SurfaceLineType, the Btn_SurfaceLine
    ''' SplitButton and Check_SurfaceLineFromGradient. These are separate controls, and each keeps
    ''' its own state.
    ''' </summary>
    Friend WithEvents DropDown_SurfaceLineType As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_ShowSurfaceLines As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_NumGradientZones As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents Btn_SurfaceLine As RenlevoControls.SplitButton
    Friend WithEvents Check_SurfaceLineFromGradient As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The contour projection is a check box plus a type drop-down. The type is kept even while the
    ''' check box is cleared.
    ''' </summary>
    Friend WithEvents Check_ShowContourProjection As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_ContourProjectionType As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Data symbols pair a check box with a SplitButton, the same pattern as the fills and frames.
    ''' </summary>
    Friend WithEvents Btn_DataSymbols As RenlevoControls.SplitButton
    Friend WithEvents Check_DataSymbols As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' Starts at 0, which is also the first position of any zero-based collection. This default
    ''' therefore cannot mean that no page is chosen.
    ''' </summary>
    Private _selectedPage As Integer
    ''' <summary>
    ''' Both arrays start as Nothing rather than empty. Reading Length or UBound before they are
    ''' allocated throws NullReferenceException.
    ''' </summary>
    Private _itemNames() As String
    ''' <summary>
    ''' _itemNames and _unitNames are separate arrays. If they are read together by index, each must
    ''' be large enough for the other's indices; in Visual Basic, ReDim x(n) creates n + 1 elements,
    ''' so ReDim x(4) gives indices 0 to 4.
    ''' </summary>
    Private _unitNames() As String
    ''' <summary>
    ''' An Integer that starts at 0, so it reads as an empty count until assigned.
    ''' </summary>
    Private _gridCount As Integer
    ''' <summary>
    ''' Starts at 0, which is indistinguishable from an item numbered 0.
    ''' </summary>
    Private _ghostAction As Integer
    ''' <summary>
    ''' Stored as an Integer, unlike FormType above. Moving a value between the two goes through the
    ''' enum's underlying number, and nothing checks that the number names a declared member.
    ''' </summary>
    Friend SavedFormType As Integer
    ''' <summary>
    ''' The fields from here through InputModel are Friend. Any code in the assembly can read or
    ''' replace them, so their contents are not owned by this form alone.
    ''' </summary>
    Friend _xAxisParms As Reporting.LegendStructures.AxisParmsType
    ''' <summary>
    ''' _yAxisParms has the same type as _xAxisParms. If that type is a Structure, assigning one of
    ''' these fields to a variable copies it, and changes to the copy do not reach the field; if it
    ''' is a Class, both names share one object.
    ''' </summary>
    Friend _yAxisParms As Reporting.LegendStructures.AxisParmsType
    Friend _symbolGroups As Reporting.LegendStructures.SymbolGroupsStructure
    Friend _symbolSettings As Reporting.LegendStructures.SymbolStructure
    Friend _textLine As Reporting.LegendStructures.TextLineStructure
    ''' <summary>
    ''' _tickmarks is separate from the six tick count Integers declared below, and the declarations
    ''' do not tie their values together.
    ''' </summary>
    Friend _tickmarks As Reporting.LegendStructures.TickmarkStructure
    ''' <summary>
    ''' An Integer count, so it starts at 0.
    ''' </summary>
    Friend _fillCount As Integer
    ''' <summary>
    ''' _fillCount is declared apart from _fillSettings and _fillGroups, and nothing here keeps the
    ''' count equal to the number of entries in either of them.
    ''' </summary>
    Friend _gradientSettings As Reporting.LegendStructures.GradientStructure
    Friend _fillSettings As Reporting.LegendStructures.FillStructure
    Friend _fillGroups As Reporting.LegendStructures.FillGroupsStructure
    Friend _lineGroups As Reporting.LegendStructures.LineGroupsStructure
    Friend _lineEnds As Reporting.LegendStructures.LineAddEndsType
    ''' <summary>
    ''' _barType sits beside the fill and line settings. The same copy-or-share rule applies to it
    ''' as to the axis fields, depending on whether its type is a Structure or a Class.
    ''' </summary>
    Friend _barType As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' Starts at 0 until it is assigned.
    ''' </summary>
    Friend _ghostLinePart As Integer
    ''' <summary>
    ''' Like the other Friend settings fields, _numberFormat can be replaced from anywhere in the
    ''' assembly between reads made by this form.
    ''' </summary>
    Friend _numberFormat As Reporting.LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' Starts False, and stays False until code in the assembly sets it.
    ''' </summary>
    Friend _isLoaded As Boolean
    ''' <summary>
    ''' The value handed to this form as its input. Being Friend, it can be replaced from outside
    ''' the form at any time.
    ''' </summary>
    Friend InputModel As Reporting.SurfacePlotBuilder.SurfacePlot3DInType
    ''' <summary>
    ''' Starts at 0, which is also the first valid position in a zero-based list. A default of 0
    ''' cannot signal that no series is selected.
    ''' </summary>
    Private SelectedSeriesIndex As Integer
    ''' <summary>
    ''' These six Integers all start at 0. Code that divides by one of them, or uses one as a count,
    ''' must deal with 0 until it is set.
    ''' </summary>
    Private _majorTicksAxis23 As Integer
    ''' <summary>
    ''' The suffixes 23, 01 and 4 group these counts. Each major field has a minor partner with the
    ''' same suffix, so the pairs are _majorTicksAxis23 with _minorTicksAxis23, and likewise for 01
    ''' and 4.
    ''' </summary>
    Private _majorTicksAxis01 As Integer
    Private _majorTicksAxis4 As Integer
    Private _minorTicksAxis23 As Integer
    Private _minorTicksAxis01 As Integer
    Private _minorTicksAxis4 As Integer

    ''' <summary>
    ''' Friend, so code elsewhere in the assembly can reach the plot held here.
    ''' </summary>
    Friend SurfacePlot As Reporting.SurfacePlotBuilder.SurfacePlot3DType
    ''' <summary>
    ''' _textE is declared apart from _textB to _textD but has the same type and default.
    ''' </summary>
    Private _textE As String

    ''' <summary>
    ''' Each of these control arrays starts as Nothing. Once allocated, each slot is Nothing until a
    ''' control is stored there. ReDim without Preserve clears every slot that was already filled.
    ''' </summary>
    Private _comboBoxesA() As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' _comboBoxesA and _comboBoxesB have no link in the declarations between their lengths. If
    ''' they are indexed together, both need the same upper bound.
    ''' </summary>
    Private _comboBoxesB() As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Storing a control in one of these arrays does not add it to the form; the array holds only
    ''' another reference. Disposing the form disposes the controls it contains, so references left
    ''' in these arrays afterwards point at disposed controls.
    ''' </summary>
    Private _spinBoxes() As RenlevoControls.SpinBoxNC
    Private _labels() As RenlevoControls.LabelNC
    ''' <summary>
    ''' Typed as the base Button, so a stored element must be cast back to a more specific type
    ''' before its own members can be used.
    ''' </summary>
    Private _buttons() As System.Windows.Forms.Button
    ''' <summary>
    ''' An Integer counter that starts at 0, separate from _fillCount and _gridCount.
    ''' </summary>
    Private _pendingCount2 As Integer
    ''' <summary>
    ''' A lookup array that starts as Nothing. Indexing it before allocation throws
    ''' NullReferenceException, and indexing past its upper bound throws IndexOutOfRangeException.
    ''' </summary>
    Private _sLabIndexMap() As Integer
    ''' <summary>
    ''' These index maps use the sLab and vLab spelling, matching the Check_SLab and Check_VLab
    ''' boxes rather than the SLabel and VLabel controls. Each map has its own bounds, so an entry
    ''' used to index another list has to be checked against that list's size.
    ''' </summary>
    Private _vLabIndexMap() As Integer
    ''' <summary>
    ''' A stored splitter position is only usable if it still fits the container when it is applied
    ''' again. The container may have been resized since the value was saved.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    ''' <summary>
    ''' _splitterDistanceValue is separate from _savedSplitterDistance, and both start at 0. With a
    ''' SplitContainer's default Panel1MinSize of 25, a splitter distance of 0 is below the allowed
    ''' range, so neither starting value can be applied as it stands.
    ''' </summary>
    Private _splitterDistanceValue As Integer

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. String.IsNullOrEmpty treats the two
    ''' alike, but a call such as Length on Nothing throws.
    ''' </summary>
    Private _statusText As String
    ''' <summary>
    ''' _textB, _textC and _textD, like _textE and _statusText, are independent String fields. In
    ''' Visual Basic, concatenating one with the &amp; operator while it is still Nothing gives the
    ''' other operand unchanged.
    ''' </summary>
    Private _textB As String
    Private _textC As String
    Private _textD As String

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Private _isDirty As Boolean
    ''' <summary>
    ''' _initialized is separate from the Friend _isLoaded flag and from _isDirty. Each is set on
    ''' its own, so testing one says nothing about the others.
    ''' </summary>
    Private _initialized As Boolean
End Class
End Namespace
