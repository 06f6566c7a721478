' Declares the controls and the settings fields of a Windows Forms form, so that event handlers
' and other code in the assembly can reach them by name. The controls sit in split containers and
' panels around a TabControl, whose pages and panels share numbers with a row of orange tab
' buttons, plus two context menus, a menu strip and a Nevron chart control. Every control field is
' WithEvents, so a Handles clause anywhere in the class can attach to it. The second region holds
' chart and legend setting structures, counters, flags and strings. Many of these are Friend, so
' any code in the same assembly can read or replace them.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports RenlevoControls
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' This holds components that are not controls. It is Nothing until assigned, so code that
    ''' disposes it has to test for Nothing first.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each WithEvents field wraps its value in a property. Assigning a new instance moves every
    ''' Handles-clause handler from the old instance to the new one, and assigning Nothing detaches
    ''' them. Renaming a field breaks, at compile time, every Handles clause that names it.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' SplitterDistance is a pixel count measured from the left edge when Orientation is Vertical,
    ''' which is the default, or from the top when it is Horizontal. For example, with a Width of
    ''' 800, a SplitterDistance of 300 and a SplitterWidth of 4, Panel2 gets 800 - 300 - 4 = 496
    ''' pixels.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' FixedPanel chooses which side keeps its size when the container is resized. With the
    ''' default, None, both panels resize in proportion, so a SplitterDistance set earlier changes
    ''' whenever the form is resized.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_Cancel and Menu_File_Cancel are separate controls, and so are Btn_OK and Menu_File_OK.
    ''' Each raises its own Click event, so an action meant for both needs a handler on each, or one
    ''' handler whose Handles clause lists both.
    ''' </summary>
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The TabButton_, TabPage_ and TabPanel_ sets each run from 1 to 11, with every number used
    ''' once in each set.
    ''' </summary>
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' TabPages is indexed from 0 in the order the pages were added, so a page's numeric suffix is
    ''' not its index. TabPage_1 is at index 0 only if it was added first. SelectedIndex is -1 when
    ''' no tab is selected, and removing a page from TabPages takes it off the control without
    ''' disposing it.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' One ToolTip component holds text for any number of controls. The text is set per control
    ''' with SetToolTip and read back with GetToolTip, which returns an empty string for a control
    ''' that has no tip.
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
    ''' <summary>
    ''' CheckBox2 to CheckBox5, ComboBoxNC4 to ComboBoxNC7, Button1 and Button10 keep generic names.
    ''' Their role shows only from the panel that holds them, such as Panel33 or Panel35, and from
    ''' the handlers that name them.
    ''' </summary>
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
    ''' The title controls come in four sets: TitleTop1, TitleTop2, TitleBottom1 and TitleBottom2.
    ''' Each set has a check box, a combo box, a font button and a shift button. The four shift
    ''' buttons are declared further down, after TabPanel_9, not beside their sets.
    ''' </summary>
    Friend WithEvents Btn_TitleTop1Font As RenlevoControls.ButtonNC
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
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC31 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC28 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' These are declared in the order 6, 1, 11. That order has no bearing on the order of
    ''' TabControl1's pages, which follows the order the pages are added to TabPages.
    ''' </summary>
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC69 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' A ContextMenuStrip opens when the user right-clicks a control whose ContextMenuStrip
    ''' property points to it, or when code calls Show. Each of the two strips has eleven items
    ''' numbered 1 to 11, the same count as the numbered tab sets.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The TMS6_ fields here and the TSM2_ fields below spell their prefixes with different letter
    ''' orders. A text search for one prefix misses the other.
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
    ''' The Opening event fires before the strip appears, which is the place to enable, disable or
    ''' check items. Setting Cancel on its CancelEventArgs keeps the menu closed.
    ''' </summary>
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
    Friend WithEvents Spin_NumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents Check_LegendSymbolDisplay As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Timer is unqualified, so its type depends on the imports in effect. If two imported
    ''' namespaces each expose a Timer, the name becomes ambiguous and the build fails.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    ''' <summary>
    ''' Setting IsSplitterFixed to True stops the user from dragging the splitter, but code can
    ''' still change SplitterDistance.
    ''' </summary>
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
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Text returns the notes as plain text without formatting, while Rtf carries the formatting.
    ''' Setting Rtf to a string that is not valid RTF throws ArgumentException, so plain text saved
    ''' from Text cannot be loaded back through Rtf.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A MenuStrip appears as soon as it is in a control collection. The form's MainMenuStrip
    ''' property only decides which strip gets keyboard activation and MDI merging. An ampersand in
    ''' an item's Text marks the next letter as the Alt-key mnemonic, and a double ampersand shows
    ''' one literal ampersand.
    ''' </summary>
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Menu_File As ToolStripMenuItem
    ''' <summary>
    ''' ShortcutKeys set on a ToolStripMenuItem raise its Click even while the menu is closed, as
    ''' long as the form has focus. A key combination therefore needs no separate key handler.
    ''' </summary>
    Friend WithEvents Menu_File_New As ToolStripMenuItem
    ''' <summary>
    ''' Despite its name, this field is a ToolStripSeparator, not a ToolStripMenuItem. A separator
    ''' only draws a divider and carries no command.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents Menu_File_Load As ToolStripMenuItem
    Friend WithEvents Menu_File_Save As ToolStripMenuItem
    ''' <summary>
    ''' Also a ToolStripSeparator, so, like ToolStripMenuItem1, it has no command of its own.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As ToolStripSeparator
    Friend WithEvents Menu_File_OK As ToolStripMenuItem
    Friend WithEvents Menu_Help As ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As ToolStripMenuItem
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A percentage such as 50 has to be divided as a Double to be used as a fraction. 50 / 100
    ''' gives 0.5, while integer division, 50 \ 100, gives 0. The same holds for
    ''' Spin_BarDepthPercent.
    ''' </summary>
    Friend WithEvents Spin_BarWidthPercent As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumGrp2s As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC76 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents Check_SymbolLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_SymbolLine As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC204 As RenlevoControls.PanelNC
    Friend WithEvents Btn_BarFill As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BarBorder As RenlevoControls.ButtonNC
    Friend WithEvents Check_Symbol As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_BarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Check_BarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC208 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine13 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine15 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_ReferenceValueFrame As RenlevoControls.SplitButton
    Friend WithEvents Combo_CustomReferenceValue As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Radio_ReferenceValueCustom and Radio_ReferenceValueAutomatic sit next to
    ''' Combo_CustomReferenceValue. The combo keeps its text whichever radio is checked, so code
    ''' that reads it has to test first which radio is Checked.
    ''' </summary>
    Friend WithEvents Radio_ReferenceValueCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ReferenceValueAutomatic As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents Heading_BarLabels As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Radio_DotPlot and Radio_BarChart are declared beside Panel_Bars and Panel_Symbols. Setting
    ''' Visible to False on a panel hides every control inside it, but their values can still be
    ''' read and set from code.
    ''' </summary>
    Friend WithEvents Radio_DotPlot As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_BarChart As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_Bars As RenlevoControls.PanelNC
    Friend WithEvents Panel_Symbols As RenlevoControls.PanelNC
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Text typed into a combo box is a String. Val("12abc") gives 12 and Val("") gives 0, while
    ''' CDbl("") and CDbl("abc") throw InvalidCastException. Double.TryParse returns False instead
    ''' of throwing.
    ''' </summary>
    Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Comparing numbers as strings orders them by character, so "10" &lt; "9" is True under the
    ''' default binary comparison. A check that a maximum exceeds its minimum has to compare the
    ''' converted numbers.
    ''' </summary>
    Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC35 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
    Friend WithEvents Radio_ExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents HeadingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ShowReferenceValueFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
    Friend WithEvents Panel_BarStyle As RenlevoControls.PanelNC
    Friend WithEvents LabelNC30 As RenlevoControls.LabelNC
    ''' <summary>
    ''' In Windows Forms, radio buttons exclude each other automatically only when they share one
    ''' parent container. Declaring Radio_Stack, Radio_SideBySide and Radio_Series together does not
    ''' group them; their parent does.
    ''' </summary>
    Friend WithEvents Radio_Stack As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SideBySide As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Series As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
    Friend WithEvents Menu_Help_CommonComponents As ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The only chart control declared here. Its type comes from the Nevron.Chart.WinForm
    ''' namespace, so the form cannot compile without that library referenced.
    ''' </summary>
    Friend WithEvents NChartControl1 As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Each of the six walls (ceiling, floor, left, right, front and back) has the same set of
    ''' controls: a width spin box, a transparency spin box, a fill SplitButton, a border
    ''' SplitButton and a Check_Wall box.
    ''' </summary>
    Friend WithEvents Spin_WallWidthCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC80 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyCeiling As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC96 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillCeiling As RenlevoControls.SplitButton
    Friend WithEvents LabelNC97 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderCeiling As RenlevoControls.SplitButton
    Friend WithEvents LabelNC98 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents Spin_WallWidthFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC99 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyFloor As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC100 As RenlevoControls.LabelNC
    ''' <summary>
    ''' VB identifiers ignore case, so Btn_WallFillFloor and Btn_WallFillFLoor name this same field.
    ''' Another declaration spelled the other way would be a duplicate, not a second control.
    ''' </summary>
    Friend WithEvents Btn_WallFillFLoor As RenlevoControls.SplitButton
    Friend WithEvents LabelNC101 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderFloor As RenlevoControls.SplitButton
    Friend WithEvents LabelNC102 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Check_WallFloor and Check_WallCeiling come after their walls' spin boxes and split buttons.
    ''' Declaration order has no effect on keyboard tab order, which follows each control's
    ''' TabIndex.
    ''' </summary>
    Friend WithEvents Check_WallFloor As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_WallCeiling As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC51 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents Spin_WallWidthRight As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC88 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyRight As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC89 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillRight As RenlevoControls.SplitButton
    Friend WithEvents LabelNC90 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderRight As RenlevoControls.SplitButton
    Friend WithEvents LabelNC91 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC53 As RenlevoControls.PanelNC
    Friend WithEvents Spin_WallWidthLeft As RenlevoControls.SpinBoxNC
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
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents Spin_WallWidthFront As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC84 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyFront As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC85 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillFront As RenlevoControls.SplitButton
    Friend WithEvents LabelNC86 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderFront As RenlevoControls.SplitButton
    Friend WithEvents LabelNC87 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC50 As RenlevoControls.PanelNC
    Friend WithEvents Spin_WallWidthBack As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC81 As RenlevoControls.LabelNC
    Friend WithEvents Spin_WallTransparencyBack As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC83 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallFillBack As RenlevoControls.SplitButton
    Friend WithEvents LabelNC36 As RenlevoControls.LabelNC
    Friend WithEvents Btn_WallBorderBack As RenlevoControls.SplitButton
    Friend WithEvents LabelNC82 As RenlevoControls.LabelNC
    Friend WithEvents Check_WallFront As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_WallBack As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline55 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC120 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Setting Enabled to False on a container disables its child controls, which gives one switch
    ''' for a group such as the spin boxes near Radio_2D and Radio_3D. While the parent is disabled
    ''' the children report Enabled as False, and they go back to their own setting once it is
    ''' enabled again.
    ''' </summary>
    Friend WithEvents Radio_2D As RenlevoControls.RadioButtonNC
    Friend WithEvents Spin_3DPerspectiveAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DZoom As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC112 As RenlevoControls.LabelNC
    Friend WithEvents Radio_3D As RenlevoControls.RadioButtonNC
    Friend WithEvents LabelNC115 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC123 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline72 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_Autofit As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC25 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC122 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC121 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC119 As RenlevoControls.LabelNC
    Friend WithEvents Spin_DimDepth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DimHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC116 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC118 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline71 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_DimWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC117 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC26 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AddWallsAxesToSides As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Reset3DOrientation As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline70 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_LoadInteractiveWindow As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC124 As RenlevoControls.LabelNC
    Friend WithEvents Spin_3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC111 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC110 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC109 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline69 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC43 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Only the Y axis has minor-tick controls, in front and back versions, along with
    ''' Btn_NumberMinorTicksY and Btn_NumberMajorTicksY. The X axis has front and back major ticks
    ''' but no minor ones, and the Z axis has front controls only. Code that loops over axes cannot
    ''' expect the same set of controls for each.
    ''' </summary>
    Friend WithEvents Btn_YBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_YBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Only the Y axis has tick-label format buttons, Btn_YFrontRefLabFormat and
    ''' Btn_YBackRefLabFormat. The X and Z tick labels have only shift and font buttons.
    ''' </summary>
    Friend WithEvents Btn_YFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_YBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC34 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_YFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_YFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel50 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Each axis line has one combo for each of the other two axes: Y lines have CrossesX and
    ''' CrossesZ, X lines have CrossesY and CrossesZ, and the Z front line has CrossesX and
    ''' CrossesY.
    ''' </summary>
    Friend WithEvents Combo_YFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC113 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents Btn_YFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Combo_YFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents Combo_YBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC114 As RenlevoControls.LabelNC
    Friend WithEvents Combo_YBackCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_YBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
    Friend WithEvents Check_YBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_YBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_YBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_YFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_YFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_YFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YBackLabel As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The scale, log base and log format drop-downs exist for Y only. On a logarithmic scale, zero
    ''' and negative values have no position: Math.Log10(1000) is 3, Math.Log10(0) is negative
    ''' infinity and Math.Log10(-5) is NaN, and none of these raises an exception.
    ''' </summary>
    Friend WithEvents DropDown_ScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_XFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_XBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_XFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Combo_XBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Combo_XBackCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_XBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Combo_XFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_XFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Check_XFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_XBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_XBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    ''' <summary>
    ''' A selection index of -1, which ListBox and ComboBox use for no selection, throws
    ''' IndexOutOfRangeException when it is used to index an array. Such a value has to be tested
    ''' before lookup.
    ''' </summary>
    Friend WithEvents DropDown_BarShape As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_BarDepthPercent As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC31 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC71 As RenlevoControls.LabelNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents Check_UseCustomLightColor As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_CustomLightColor As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline68 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC79 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LightingScheme As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    ''' <summary>
    ''' Color.FromArgb takes an alpha from 0, fully transparent, to 255, opaque, and throws
    ''' ArgumentException outside that range. A transparency percentage passed in as is would read
    ''' 40 as almost invisible. Scaled as 255 * (100 - 40) / 100, it gives an alpha of 153.
    ''' </summary>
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
    Friend WithEvents Panel_GridLinesX As RenlevoControls.PanelNC
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents Btn_FillStripsX As RenlevoControls.SplitButton
    Friend WithEvents LabelNC103 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FillStripsTransparencyX As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The X grid's major-line button is named Btn_GridMajorH, while its check box is
    ''' Check_MajorGridX. The Y grid uses Btn_GridMajorV and Btn_GridMinorV, and only Y has a minor
    ''' grid check box, Check_MinorGridY.
    ''' </summary>
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents Heading_GridLinesX As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_FillStripsX As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_GridLinesY As RenlevoControls.PanelNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    Friend WithEvents Btn_FillStripsY As RenlevoControls.SplitButton
    Friend WithEvents LabelNC104 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FillStripsTransparencyY As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_FillStripsY As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Heading_GridLinesY As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_GridLinesZ As RenlevoControls.PanelNC
    Friend WithEvents PanelNC60 As RenlevoControls.PanelNC
    Friend WithEvents Btn_FillStripsZ As RenlevoControls.SplitButton
    Friend WithEvents LabelNC105 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FillStripsTransparencyZ As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_FillStripsZ As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_GridMajorZ As RenlevoControls.SplitButton
    Friend WithEvents Heading_GridLinesZ As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MajorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC37 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ZFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ZFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC39 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ZFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC41 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC106 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ZFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
    Friend WithEvents Btn_ZFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Combo_ZFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC42 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC44 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ZFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_ZFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_ZFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_ZFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC125 As RenlevoControls.PanelNC
    Friend WithEvents Check_FrameLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC70 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents Btn_ReferenceValueFill As RenlevoControls.SplitButton
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents Spin_ReferenceValueFillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_ShowReferenceValueFill As RenlevoControls.CheckBoxNC
    Friend WithEvents TabControlNC3 As RenlevoControls.TabControlNC
    Friend WithEvents LTabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC139 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LegendShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LegendFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The two legend title sets are Combo_Legend with Btn_LegendFont and Btn_LegendShift, and
    ''' Combo_Legend2 with Btn_Legend2Font and Btn_Legend2Shift. Check_LegendShowTitle2 is declared
    ''' before Check_LegendShowTitle, so declaration order does not follow the numbering.
    ''' </summary>
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC101 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC159 As RenlevoControls.PanelNC
    Friend WithEvents Label167 As RenlevoControls.LabelNC
    Friend WithEvents Label218 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Label231 As RenlevoControls.LabelNC
    Friend WithEvents Label220 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Label219 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Check_Legend and DropDown_ShowLegend are separate controls declared together. Each raises
    ''' its own events, so code that keeps them in step has to handle both.
    ''' </summary>
    Friend WithEvents Check_Legend As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Radio_1 to Radio_21 are declared out of numeric order, and each number from 1 to 21 appears
    ''' once.
    ''' </summary>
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
    Friend WithEvents Radio_5 As RenlevoControls.RadioButtonNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    ''' <summary>
    ''' These five fields use the prefix Spin_LegMargIn, not Spin_LegendMargin. A search for
    ''' Spin_LegendMargin finds the four outer margin spin boxes but misses these and
    ''' Spin_LegendMargSymText.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
#End Region

#Region " Variable Instantiation "
    ''' <summary>
    ''' This starts at 0, which is a valid first index. It is not -1, the value
    ''' ListBox.SelectedIndex uses for no selection.
    ''' </summary>
    Private _selectedIndex As Integer
    ''' <summary>
    ''' _labelTexts and LabelTexts are two separate fields. The leading underscore makes the names
    ''' differ even though VB ignores case, so writing one leaves the other as it was. Both are
    ''' Nothing until assigned, and reading Length or an element before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private _labelTexts As String()
    ''' <summary>
    ''' Declared without a size, so it is Nothing until an array is assigned. ReDim LabelTexts(10)
    ''' creates 11 elements, with indices 0 to 10, and ReDim without Preserve discards any earlier
    ''' contents.
    ''' </summary>
    Private LabelTexts As String()
    ''' <summary>
    ''' Integer holds -2,147,483,648 to 2,147,483,647. With VB's default overflow checking,
    ''' 2,147,483,647 + 1 throws OverflowException rather than wrapping around.
    ''' </summary>
    Private _maxValue As Integer
    ''' <summary>
    ''' This is Friend, so any code in the assembly can set it. Until then it is Nothing.
    ''' </summary>
    Friend _fileName As String
    ''' <summary>
    ''' A plain Integer, not an enum, so nothing limits it to a named set of values. A Select Case
    ''' over it reaches Case Else for any value that no case names.
    ''' </summary>
    Private _ghostAction As Integer
    ''' <summary>
    ''' Until it is assigned, this holds the _FormType value 0, whether or not the enum names a
    ''' member with that value.
    ''' </summary>
    Friend FormType As Enums._FormType
    ''' <summary>
    ''' These settings are Friend, so code anywhere in the assembly can read or replace them, not
    ''' only this form.
    ''' </summary>
    Friend _xAxisParms As Reporting.LegendStructures.AxisParmsType
    ''' <summary>
    ''' Each settings field holds its default until assigned: Nothing for a class type, or, for a
    ''' structure type, a value whose members are all zero, False or Nothing.
    ''' </summary>
    Friend _yAxisParms As Reporting.LegendStructures.AxisParmsType
    ''' <summary>
    ''' _symbolSettings and _symbolGroupSettings, declared lower, are different fields of different
    ''' types. Writing one leaves the other unchanged.
    ''' </summary>
    Friend _symbolSettings As Reporting.LegendStructures.SymbolStructure
    Friend _textLineSettings As Reporting.LegendStructures.TextLineStructure
    Friend _tickmarkSettings As Reporting.LegendStructures.TickmarkStructure
    Friend _fillSettings As Reporting.LegendStructures.FillStructure
    ''' <summary>
    ''' _fillSettings and _fillGroupSettings are separate fields of separate types, and so are
    ''' _lineGroupSettings and _lineEndSettings.
    ''' </summary>
    Friend _fillGroupSettings As Reporting.LegendStructures.FillGroupsStructure
    Friend _lineGroupSettings As Reporting.LegendStructures.LineGroupsStructure
    Friend _lineEndSettings As Reporting.LegendStructures.LineAddEndsType
    Friend _numberFormatSettings As Reporting.LegendStructures.NumberFormatStructure
    Friend _barSettings As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' Both counts start at 0. Integer division (\) by zero throws DivideByZeroException. With /
    ''' the result is a Double, so 5 / 0 gives Infinity and 0 / 0 gives NaN.
    ''' </summary>
    Friend _ghostLinePart As Integer
    ''' <summary>
    ''' With _groupCount at 0, For i = 1 To _groupCount and For i = 0 To _groupCount - 1 both run
    ''' zero times. Such loops need no separate empty check, but a division by the count still does.
    ''' </summary>
    Friend _groupCount As Integer
    Friend _symbolGroupSettings As Reporting.LegendStructures.SymbolGroupsStructure
    Friend _dataChanged As Boolean
    ''' <summary>
    ''' Unlike its neighbours, it has no leading underscore, and its type comes from
    ''' Reporting.LegendDrawing rather than Reporting.LegendStructures.
    ''' </summary>
    Friend BoxPlotData As Reporting.LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' This also starts at 0, and the same zero-divisor rules apply.
    ''' </summary>
    Private _rowCount As Integer
    ''' <summary>
    ''' These four flags are Integer, not Boolean. A Boolean stored here becomes -1 for True and 0
    ''' for False, so a test such as "= 1" fails for a value that came from True. Comparing with 0
    ''' works for both.
    ''' </summary>
    Private _axis23MajorEnabled As Integer
    ''' <summary>
    ''' On Integer values, Not is bitwise: Not 0 is -1 and Not 1 is -2. Toggling one of these flags
    ''' with Not gives a true/false switch only while it holds 0 or -1.
    ''' </summary>
    Private _axis01MajorEnabled As Integer
    Private _axis23MinorEnabled As Integer
    Private _axis01MinorEnabled As Integer
    ''' <summary>
    ''' Chart is Friend, so code outside this form can replace it.
    ''' </summary>
    Friend Chart As Reporting.BarChart3DBuilder.BarChart3DStructure
    ''' <summary>
    ''' Nothing in the Integer type keeps this at 0 or above. A decrement from 0 gives -1 without
    ''' any error, so any lower bound has to be kept by the code that changes it.
    ''' </summary>
    Private _updateDepth As Integer
    ''' <summary>
    ''' Both start at 0, so the first comparison against a real size such as 640 by 480 always finds
    ''' a difference.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    ''' <summary>
    ''' Storing a SplitterDistance in either field copies a pixel count. Later changes to the
    ''' container do not update the field, and the value takes effect only when it is written back
    ''' to a SplitContainer.
    ''' </summary>
    Private _defaultSplitterDistance As Integer
    ''' <summary>
    ''' These strings start as Nothing. The &amp; operator treats Nothing as an empty string, so "x"
    ''' &amp; _fontName gives "x". Calling a member such as Length or Trim on an unset field throws
    ''' NullReferenceException. String.IsNullOrEmpty covers both the unset case and the empty case.
    ''' </summary>
    Private _fontName As String
    ''' <summary>
    ''' Color.FromName with a name the system does not know returns a Color whose alpha, red, green
    ''' and blue are all 0, without throwing, so a wrong name shows up as a transparent colour
    ''' rather than an error.
    ''' </summary>
    Private _colorName As String
    ''' <summary>
    ''' Calling a number's ToString with Nothing as the format uses the general format, so
    ''' 1234.5.ToString(Nothing) gives "1234.5".
    ''' </summary>
    Private _formatString As String
    ''' <summary>
    ''' Path.Combine throws ArgumentNullException when a part is Nothing, so an unset path has to be
    ''' tested before it is combined.
    ''' </summary>
    Private _exportPath As String
    ''' <summary>
    ''' Appending with &amp;= keeps the earlier text, while = replaces it. With &amp;=, the field
    ''' keeps growing until it is reset.
    ''' </summary>
    Private _lastError As String
    Private _patternName As String
    ''' <summary>
    ''' File.Exists(Nothing) returns False instead of throwing, so an unset name reads as a missing
    ''' file.
    ''' </summary>
    Private _dataFileName As String
    Private _sheetName As String
    Private _templateName As String
    ''' <summary>
    ''' _hasChanges and _isDirty are separate fields. Setting one leaves the other unchanged.
    ''' </summary>
    Private _hasChanges As Boolean
    ''' <summary>
    ''' _dataChanged, _hasChanges and _isDirty are three independent flags that all start False.
    ''' _hasChanges Or _isDirty is True if either one is set, and clearing one leaves the others as
    ''' they were.
    ''' </summary>
    Private _isDirty As Boolean
#End Region

End Class
End Namespace
