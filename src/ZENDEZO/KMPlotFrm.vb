' Declares the state of a designer-generated Windows Forms dialog, KMPlotFrm, entirely as fields:
' a large set of Friend WithEvents controls, two plot records typed from KMPlotFileModule, a group
' of LegendStructures records, and private counters, arrays, flags and strings kept as working
' state. No statement here runs; every reference field starts as Nothing and every Integer at 0,
' so any code that reads a control, array or string field depends on an assignment made earlier.
' The Imports line lets names from the Reporting namespace be written unqualified anywhere in the
' class.
Imports Reporting

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The DesignerGenerated attribute on this class hands these declarations to the Windows Forms
    ''' designer, which rewrites them when the form is saved there, so hand edits to this block can
    ''' be lost. Every control below is a Friend WithEvents field. A handler that names one in a
    ''' Handles clause is bound through the field, so assigning another control to the field moves
    ''' that handler to the new control, and assigning Nothing detaches it. Friend access lets any
    ''' class in the same assembly read or replace these fields.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' SplitContainer1, SplitContainer2 and SplitContainer3 are standard SplitContainer controls.
    ''' SplitterDistance counts pixels from the left edge when Orientation is Vertical and from the
    ''' top edge when it is Horizontal, so the same number lands in a different place if the
    ''' orientation differs. On a 600-pixel-wide vertical container, a distance of 200 gives Panel1
    ''' 200 pixels and Panel2 the remaining 400 less SplitterWidth. SavedSplitterDistance and
    ''' DefaultSplitterDistance near the end of the class are plain Integers in that same pixel
    ''' unit.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_Cancel and Btn_OK are ButtonNC controls, while Menu_File_OK and Menu_File_Cancel further
    ''' down are separate ToolStripMenuItem objects. A click on either menu item raises that item's
    ''' own Click event and not the button's. A handler written with Handles Btn_OK.Click therefore
    ''' runs for the menu item only if that item is also named in a Handles clause or attached with
    ''' AddHandler.
    ''' </summary>
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The suffixes 1 to 13 each occur exactly once among the TabButton_, TabPage_ and TabPanel_
    ''' fields, but not in declaration order. TabButton_11, TabButton_13 and TabButton_8 come much
    ''' further down, and TabPage_3 and TabPage_4 come near the end. Code that pairs a button with
    ''' its page by suffix has to cover all thirteen.
    ''' </summary>
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' The TabButton_ fields are RenlevoControls.ButtonOrange, a different type from the ButtonNC
    ''' used for Btn_OK, Btn_Cancel and the dialog's other plain buttons, so a TypeOf ... Is
    ''' ButtonOrange test tells them apart from those. The TabPage_ fields they go with are standard
    ''' System.Windows.Forms.TabPage objects. Each TabPage_ n has a TabPanel_ n of type
    ''' PanelLabelTop, so the class holds thirteen buttons, thirteen pages and thirteen panels in
    ''' these three families.
    ''' </summary>
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' Most TabPage_ n fields are declared on the line right before their TabPanel_ n, but not all.
    ''' TabPage_12 and TabPage_10 are followed by TabPanel_10 and then TabPanel_12, TabPage_8 and
    ''' TabPage_13 by TabPanel_8 and TabPanel_13, and TabPanel_4 is declared far below TabPage_4.
    ''' Only the numeric suffix, not the position in this list, pairs a page with its panel.
    ''' </summary>
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel_MainLine As RenlevoControls.PanelNC
    ''' <summary>
    ''' The main line's controls are split across the class. Check_MainLine, Check_MainLineFill and
    ''' Check_MainCLLine are declared here. Check_MainCLLineFill comes much further down, and the
    ''' format buttons Btn_MainLineFormat, Btn_MainCLLineFormat, Btn_MainLineFillFormat and
    ''' Btn_MainCLLineFillFormat are spread over two other places. The Aux set and the 1G set
    ''' further down each repeat the same four check boxes under their own names, for example
    ''' Check_AuxCLLineFill and Check_MainCLLineFill1G.
    ''' </summary>
    Friend WithEvents Check_MainLineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MainLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MainCLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelBlueTop1 As RenlevoControls.PanelBlueTop
    ''' <summary>
    ''' HeadingLine and HeadingUnderline are distinct types, so a loop that tests TypeOf ... Is
    ''' HeadingUnderline skips HeadingLine3 and the other HeadingLine fields, and the reverse test
    ''' skips every HeadingUnderline.
    ''' </summary>
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline28 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' ComboBoxNC4, ComboBoxNC5, CheckBox3 and Panel33 keep numbered names, so nothing in the field
    ''' name ties them to a setting. Their role can only be read from the code that uses them.
    ''' </summary>
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBoxNC5 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel33 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Combo_Legend, Btn_LegendFont, Check_Legend and Btn_LegendShift, which is declared further
    ''' down, form the same four-part set used by each plot title: a Check_ box, a Combo_ box, a
    ''' Btn_…Font button and a Btn_…Shift button. For example, the TitleTop1 set is Check_TitleTop1,
    ''' Combo_TitleTop1, Btn_TitleTop1Font and Btn_TitleTop1Shift. The second legend set breaks the
    ''' Check_ naming: its check box is Check_LegendShowTitle2, not Check_Legend2. The AtRiskTable
    ''' titles likewise use Check_AtRiskTableShowTitle1 and Check_AtRiskTableShowTitle2.
    ''' </summary>
    Friend WithEvents Combo_Legend As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LegendFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' There are eight title sets. Top1, Top2, Bottom1 and Bottom2 are declared in this block,
    ''' while Left1, Left2, Right1 and Right2 come later, and the Shift buttons for the top and
    ''' bottom titles sit in a separate run of declarations. Nothing in the declarations groups the
    ''' eight sets, so code that treats all titles alike has to name each one.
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
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    ''' <summary>
    ''' The grid check boxes are named by axis: Check_MajorGridX, Check_MinorGridX, Check_MajorGridY
    ''' and Check_MinorGridY. The grid SplitButtons further down are named by direction:
    ''' Btn_GridMajorV, Btn_GridMinorV, Btn_GridMajorH and Btn_GridMinorH. A grid check box and a
    ''' grid button therefore cannot be matched by swapping the prefix of the name, as can be done
    ''' for Check_Line1Hort and Btn_Line1Hort.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridX As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The four line check boxes Check_Line1Hort, Check_Line2Vert, Check_Line1Vert and
    ''' Check_Line2Hort each have a SplitButton with the same suffix: Btn_Line1Hort, Btn_Line2Vert,
    ''' Btn_Line1Vert and Btn_Line2Hort. Combo_XGrid1, Combo_XGrid2, Combo_YGrid1 and Combo_YGrid2
    ''' are declared far below and use the numbers 1 and 2 with X and Y rather than Hort and Vert.
    ''' </summary>
    Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_CensorSymbols and Check_CensorTicks have format buttons declared elsewhere,
    ''' Btn_CensorSymbolsFormat and Btn_CensorTicksFormat, and Check_FailureSymbols has
    ''' Btn_FailureSymbolsFormat. The two symbol sets also have shift spinners, Spin_CensorSymShift
    ''' and Spin_FailureSymShift, but the ticks set has none. Code that handles the three sets alike
    ''' cannot expect a shift control for the ticks.
    ''' </summary>
    Friend WithEvents Check_CensorSymbols As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_XRefValsLine and Check_YRefValsLine go with Btn_XRefValsLineFmt and
    ''' Btn_YRefValsLineFmt, which shorten Format to Fmt. The label format buttons are spelled out
    ''' in full as Btn_XRefValsLabelFormat and Btn_YRefValsLabelFormat, so a button name built from
    ''' a check box name plus a fixed suffix has to allow for both spellings.
    ''' </summary>
    Friend WithEvents Check_XRefValsLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YRefValsLine As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Each side has an axis-label set of a Check_ box, a Combo_ box, a font button and a shift
    ''' button, but only the font button inserts Axis into its name. For example,
    ''' Btn_LeftAxisLabelFont goes with Check_LeftLabel, Combo_LeftLabel and Btn_LeftLabelShift. The
    ''' Left and Top combos are declared here, while Combo_BottomLabel and Combo_RightLabel come
    ''' later, next to their own font and shift buttons.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_LeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_BottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLabel As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_LeftLine, Check_RightLine, Check_BottomLine and Check_TopLine are named side plus
    ''' Line. The SplitButtons for the same four sides are Btn_LeftAxisLine, Btn_BottomAxisLine,
    ''' Btn_RightAxisLine and Btn_TopAxisLine, which again insert Axis, so the two names differ by
    ''' more than the prefix.
    ''' </summary>
    Friend WithEvents Check_RightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLine As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The tick format buttons put the side first and use the singular, as in Btn_TopMinorTick and
    ''' Btn_LeftMajorTick. The tick check boxes put the kind first, use the plural and put the side
    ''' last, as in Check_MinorTicksTop and Check_MajorTicksLeft. There are eight buttons and eight
    ''' such check boxes, one for each of Major and Minor on each of Top, Bottom, Left and Right.
    ''' </summary>
    Friend WithEvents Btn_TopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Twelve buttons carry RefLab in their names: each of Left, Right, Top and Bottom has a
    ''' Btn_…RefLabFont, a Btn_…RefLabShift and a Btn_…RefLabFormat. The check boxes with TickLabels
    ''' in their names end in the side instead, as in Check_TickLabelsLeft. The four Format buttons
    ''' are declared together near the end of the control list, away from the Font and Shift
    ''' buttons.
    ''' </summary>
    Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_CensorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_9 As RenlevoControls.PanelLabelTop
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
    ''' The axis-line, grid and reference-line buttons are SplitButton, while the tick, font and
    ''' shift buttons next to them are ButtonNC. A handler shared across these buttons cannot assume
    ''' members of one type exist on the other.
    ''' </summary>
    Friend WithEvents Btn_LeftAxisLine As RenlevoControls.SplitButton
    ''' <summary>
    ''' The SplitButton type is also used well outside this block, by Btn_InteriorFill,
    ''' Btn_BackgroundFill, Btn_BackgroundFrame, Btn_LegendFrame, Btn_LegendFill, Btn_RefLine,
    ''' Btn_RefSym, Btn_RefLineSingle, the 1G buttons and the AtRiskTable frame and fill buttons. A
    ''' handler that works on SplitButton members can be shared across all of these.
    ''' </summary>
    Friend WithEvents Btn_BottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Vert As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line1Vert As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorV As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line2Hort As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line1Hort As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMinorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_GridMajorH As RenlevoControls.SplitButton
    Friend WithEvents Btn_MainLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XRefValsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YRefValsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MainCLLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Every Btn_…Shift field in the class is a ButtonNC. Some settings use numeric spinners with H
    ''' and V suffixes instead of a shift button: Spin_LegendShiftH and Spin_LegendShiftV,
    ''' Spin_CommentShiftH and Spin_CommentShiftV, and Spin_AtRiskTableShiftH and
    ''' Spin_AtRiskTableShiftV. The legend has both a Btn_LegendShift and the two legend shift
    ''' spinners.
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
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
    Friend WithEvents Btn_TopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMajorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' In the Right and Left title blocks the second title is declared before the first, Right2
    ''' before Right1 and Left2 before Left1. Each set lists its Shift, Combo_ and Font controls
    ''' before its Check_ box, so the four controls of a title are not consecutive in declaration
    ''' order.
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
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Fields named LabelNC n and Label n are all of type RenlevoControls.LabelNC, and fields named
    ''' PanelNC n and Panel n are all PanelNC. The prefix of these numbered names says nothing about
    ''' their type, and the numbers on the two prefixes overlap without referring to the same
    ''' control.
    ''' </summary>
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
    Friend WithEvents PanelNC47 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC46 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC61 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC63 As RenlevoControls.PanelNC
    Friend WithEvents TabButton_13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_13 As RenlevoControls.PanelLabelTop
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
    Friend WithEvents PanelNC74 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC106 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Spin_IntTransparency and Spin_BGTransparency are SpinBoxNC, as are Spin_LegendTransparency,
    ''' Spin_AtRiskTableTransparency and the two 1G fill transparency spinners. The first two use
    ''' the shortened forms Int and BG, which do not match the Interior and Background spelled out
    ''' in Check_InteriorFill and Check_BackgroundFill.
    ''' </summary>
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label162 As RenlevoControls.LabelNC
    Friend WithEvents Label163 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' The legend has the same frame-and-fill set as the background and the AtRiskTable. It has a
    ''' Check_ box and a SplitButton for the frame, a Check_ box and a SplitButton for the fill, and
    ''' a transparency spinner. The background frame and fill check boxes are declared far below.
    ''' The interior fill has a check box, a SplitButton and a spinner, but no frame pair.
    ''' </summary>
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The eleven TMS6_ items declared next are numbered 1 to 11 with no gaps.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' TMS6_1 to TMS6_11 and TSM2_1 to TSM2_11 are two runs of eleven ToolStripMenuItem fields
    ''' whose prefixes differ in letter order as well as in number. A name built as "TMS" plus a
    ''' number, such as "TMS6_" &amp; 3 giving "TMS6_3", can only reach the first run. The order of
    ''' these fields does not set menu order, which comes from each item's position in its owner's
    ''' item collection. A ToolStripMenuItem changes its Checked state on click only when
    ''' CheckOnClick is True.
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
    ''' The legend has three spellings for its margin spinners. Spin_LegendMarginLeft, Right, Top
    ''' and Bottom are spread over this and later declarations. The shorter Spin_LegMargInLeft,
    ''' Right, Top, Bottom and BetweenColumns form a second set of five. Spin_LegendMargBetweenRows
    ''' and Spin_LegendMargSymText use a third form. The second set has a BetweenColumns member with
    ''' no counterpart in the first set.
    ''' </summary>
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Panel_ExGroups, Spin_ExNumGroups, Check_ExActualSize, Btn_ExHide and PanelCurved_ExHide
    ''' share the Ex prefix with Combo_ExXMin, Combo_ExXMax, Combo_ExYMin and Combo_ExYMax declared
    ''' further down. Radio_ExampleCustom and Radio_ExampleAuto belong to the same prefix family.
    ''' Because these two radio buttons are named rather than numbered, a loop over the Radio_
    ''' numbers never reaches them.
    ''' </summary>
    Friend WithEvents Panel_ExGroups As RenlevoControls.PanelNC
    Friend WithEvents Spin_ExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Radio_1 to Radio_21 are declared here in no numeric order, and Radio_22 to Radio_25 are
    ''' declared much further down. Code that picks a radio button by its number has to include both
    ''' blocks.
    ''' </summary>
    Friend WithEvents Radio_5 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Taken with the four declared later, the numbered radio fields cover Radio_1 to Radio_25 with
    ''' no gaps and no repeats, so each number from 1 to 25 names exactly one RadioButtonNC field.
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
    Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' A line entry takes two points as four separate TextBoxNC fields, TextBox_RefLineX1,
    ''' TextBox_RefLineY1, TextBox_RefLineX2 and TextBox_RefLineY2, declared here in reverse order.
    ''' Btn_RefLine is a SplitButton. Btn_AddLine is declared just below, Btn_DeleteLine much
    ''' further down, and the added entries are listed in ListBox_ExtraLines, a CheckedListBox,
    ''' separate from ListBox_LegendExtraLines.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_RefLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_AddLine As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The comment controls follow the same add, delete and list layout as the line and symbol
    ''' controls. TextBox_Comment is paired with TextBox_CommentLocationH and
    ''' TextBox_CommentLocationV, and there are numeric spinners for the angle and for horizontal
    ''' and vertical shift, plus Btn_CommentFont. Btn_AddComment is declared here, while
    ''' Btn_DeleteComment and ListBox_Comment are declared much further down.
    ''' </summary>
    Friend WithEvents Btn_AddComment As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CommentFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_Comment As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents Spin_CommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Label172 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The symbol set uses TextBox_RefSymbolX and TextBox_RefSymbolY for its position, Btn_RefSym
    ''' as its SplitButton and TextBox_RefSymbolLabel for text. Btn_AddSymbol is declared here, and
    ''' Btn_DeleteSymbol and ListBox_ExtraSymbols come further down. The abbreviation changes
    ''' between RefSymbol in the text boxes and RefSym in the button.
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
    Friend WithEvents Spin_GLabelLineLength As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label173 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC75 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The custom check boxes spell the label prefix two ways. Check_TLabelCustomLayout,
    ''' Check_TLabelCustomFont and Check_GLabelCustomFont use Label, while Check_VLabCustomLength,
    ''' Check_VLabCustomWidth, Check_VLabCustomLayout, Check_VLabCustomFont, Check_SLabCustomLayout
    ''' and Check_SLabCustomFont use Lab. The buttons and spinners of the V and S sets still use
    ''' Label, as in Btn_VLabelFont and Spin_VLabelWidth.
    ''' </summary>
    Friend WithEvents Check_TLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents Label187 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The DropDown_…Source boxes come in three kinds. ColorSource is used for the G, T, V and S
    ''' label sets and for the AtRiskTable G label and G value. WidthSource is used for the T and V
    ''' sets, the legend and the AtRiskTable. LineSymSource and LineSymSizeSource are used for the
    ''' legend and the AtRiskTable.
    ''' </summary>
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
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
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
    Friend WithEvents Spin_VLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_VLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_VLabelShiftI As RenlevoControls.ButtonNC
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
    Friend WithEvents Btn_SLabelShiftI As RenlevoControls.ButtonNC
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
    ''' <summary>
    ''' These four continue the Radio_ numbering from the block declared earlier, after Radio_21.
    ''' </summary>
    Friend WithEvents Radio_25 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_24 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_23 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_22 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Many legend settings have a same-named AtRiskTable counterpart. Spin_LegendSpacingBefore and
    ''' Spin_LegendSpacingAfter match Spin_AtRiskTableSpacingBefore and
    ''' Spin_AtRiskTableSpacingAfter. The legend's VertSpacingGrp, WidthSourceGrp and DispLineGrp
    ''' drop-downs, and DropDown_LegendShowGroups, also have AtRiskTable versions. Code that mirrors
    ''' one side onto the other can swap the Legend prefix for AtRiskTable for these, but not for
    ''' the margins.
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
    ''' The AtRiskTable's inner margin spinners do not follow the legend's naming. The legend uses
    ''' Spin_LegMargInLeft, Right, Top, Bottom and BetweenColumns. The AtRiskTable uses
    ''' Spin_SummaryMargInLeft, Right, Top and Bottom but Spin_AtRiskTableMargInBetweenColumns, so a
    ''' name built from the AtRiskTable prefix finds only the BetweenColumns spinner. Its outer
    ''' margins, Spin_AtRiskTableMarginTop, Right, Left and Bottom, do use the prefix.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_LegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendWidthSourceGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendDispLineGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC65 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Check_LegendNewColValue, Check_LegendNewColRefSym, Check_LegendNewColGroup and
    ''' Check_LegendNewColTrend share one pattern with the Check_LegendVSpace… and
    ''' Check_LegendTitle… boxes. Each name ends in Group, Trend, Value or RefSym, and each of the
    ''' three families has all four endings, so the ending alone picks the member within a family.
    ''' </summary>
    Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC135 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC140 As RenlevoControls.PanelNC
    Friend WithEvents Spin_SLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_SLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC66 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC67 As RenlevoControls.LabelNC
    Friend WithEvents Label215 As RenlevoControls.LabelNC
    Friend WithEvents Label221 As RenlevoControls.LabelNC
    Friend WithEvents Spin_SLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Label203 As RenlevoControls.LabelNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents Label204 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC100 As RenlevoControls.PanelNC
    Friend WithEvents DropDown_LegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox_LegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents Label223 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents Label230 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_LegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Label231 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC139 As RenlevoControls.PanelNC
    Friend WithEvents Check_LegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC101 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Legend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_Legend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_Legend2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_LegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColTrend As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Spin_GLabVSpace, Spin_TLabVSpace, Spin_VLabVSpace and Spin_RLabVSpace are each declared
    ''' directly before one Check_LegendVSpace… box, in the order Group, Trend, Value and RefSym.
    ''' The S label set has no VSpace spinner of its own, and the RefSym spinner uses the letter R
    ''' instead.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_TLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_VLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_RLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents Label174 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The ListBox_ fields typed as CheckedListBox raise ItemCheck before the item's checked state
    ''' changes. Inside that handler, CheckedItems and GetItemChecked still report the old state,
    ''' and the new state is in e.NewValue. Calling SetItemChecked from code raises ItemCheck again,
    ''' so a handler that changes other items in the same list can re-enter itself.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC97 As RenlevoControls.PanelNC
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    ''' <summary>
    ''' ListBox_ExtraLines, ListBox_ExtraSymbols and ListBox_Comment, like the other CheckedListBox
    ''' fields, keep each check state with the item at its index. Removing an item shifts every
    ''' later item, with its check state, down by one index. GetItemChecked or SetItemChecked with
    ''' an index below 0, or at or above Items.Count, throws ArgumentOutOfRangeException; with 3
    ''' items the valid indexes are 0 to 2.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
    Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Each legend title set has a TextBox_LegendTitle…, a Check_LegendTitle…, a
    ''' Btn_LegendTitleLayout… and a Btn_LegendTitleFont…, all with the same ending. Unlike the plot
    ''' titles, these sets use a text box rather than a Combo_ box and a Layout button rather than a
    ''' Shift button, so code shared with the plot titles has to handle both shapes.
    ''' </summary>
    Friend WithEvents Btn_LegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendTitleFontGroup As RenlevoControls.ButtonNC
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
    Friend WithEvents Btn_CensorTicksFormat As RenlevoControls.ButtonNC
    Friend WithEvents Check_FailureSymbols As RenlevoControls.CheckBoxNC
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
    Friend WithEvents Label22 As RenlevoControls.LabelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label24 As RenlevoControls.LabelNC
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label104 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Btn_NumberMajorTicksX, Btn_NumberMajorTicksY, Btn_NumberMinorTicksX and
    ''' Btn_NumberMinorTicksY cover both axes. The AtRiskTable has only an X entry,
    ''' Btn_NumberAtRiskTableX, declared much further down, with no Y counterpart.
    ''' </summary>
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
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NumberMinorTicksX As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Each axis has a DropDown_Scale…, a DropDown_LogBase… and a DropDown_LogFormat… box, named
    ''' with X or Y. The Y set is declared after a run of labels and panels rather than next to the
    ''' X set, so only the X or Y in the name ties each box to its axis.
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
    ''' <summary>
    ''' The ordering buttons come in pairs: Btn_LegendOrderUp and Btn_LegendOrderDown,
    ''' Btn_LegendEntryOrderUp and Btn_LegendEntryOrderDown, and, much further down,
    ''' Btn_AtRiskTableOrderUp and Btn_AtRiskTableOrderDown. The paint order has four buttons
    ''' instead of two: Btn_PaintUp, Btn_PaintDown, Btn_PaintFirst and Btn_PaintLast.
    ''' </summary>
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBox_LegendEntryOrder and ListBox_DrawOrder are ListBoxNC, not CheckedListBox like the
    ''' other ListBox_ fields. They have no checked state, so code that walks all ListBox_ fields
    ''' cannot treat them as one type.
    ''' </summary>
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    ''' <summary>
    ''' Btn_DeleteLine, Btn_DeleteSymbol and Btn_DeleteComment are declared together, away from
    ''' Btn_AddLine, Btn_AddSymbol and Btn_AddComment and from the three CheckedListBox fields that
    ''' list the added entries. Declaration order here groups the controls by action, not by kind.
    ''' </summary>
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Combo_XAxisMin, Combo_XAxisMax, Combo_YAxisMin and Combo_YAxisMax are separate from
    ''' Combo_XLineMin, Combo_XLineMax, Combo_YLineMin and Combo_YLineMax. They are also separate
    ''' from the four Combo_…Crosses… boxes, so each axis has three independent pairs of Combo_
    ''' boxes. The Combo_Ex… boxes form a fourth, unrelated min and max set.
    ''' </summary>
    Friend WithEvents Combo_XAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XAxisMin As RenlevoControls.ComboBoxNC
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
    ''' Despite its name this is a BackgroundWorker, not a Thread. Its DoWork handler runs on a
    ''' thread-pool thread, so it must not touch any control on this form directly. ProgressChanged
    ''' and RunWorkerCompleted are raised back on the UI thread when RunWorkerAsync is called from
    ''' the UI thread, so control updates belong in those handlers. Calling RunWorkerAsync while
    ''' IsBusy is True throws InvalidOperationException. CancelAsync throws unless
    ''' WorkerSupportsCancellation is True, and even then it only sets CancellationPending, which
    ''' DoWork has to poll.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The Text property of a RichTextBox returns plain text with all formatting dropped, and only
    ''' the Rtf property keeps it. Saving Text and later loading it back loses any styling.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' The Menu_File_ and Menu_Help_ fields are not declared in one run: Menu_File_Cancel comes
    ''' after Menu_Help, and Menu_Help_CommonComponents comes much later. The order a menu shows
    ''' comes from each item's position in its parent's DropDownItems collection, not from the order
    ''' of these fields. The separators among those items are ToolStripSeparator, not
    ''' ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is typed as ToolStripSeparator despite its name. A DirectCast to ToolStripMenuItem, for
    ''' example in a loop over Menu_File's drop-down items, throws InvalidCastException, and a
    ''' TryCast returns Nothing.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is also a ToolStripSeparator, so the cast rule for ToolStripMenuItem1 applies here as
    ''' well.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Btn_Help has the same ButtonOrange type as the TabButton_ fields and _extraTabButton. Code
    ''' that collects tab buttons by type rather than by name picks up this button too.
    ''' </summary>
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine9 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNC113 As RenlevoControls.PanelNC
    Friend WithEvents Btn_FailureSymbolsFormat As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Symbols As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_MainLineFillFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MainCLLineFillFormat As RenlevoControls.ButtonNC
    Friend WithEvents Check_MainCLLineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents Btn_CensorSymbolsFormat As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
    Friend WithEvents Spin_CensorSymShift As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC69 As RenlevoControls.LabelNC
    Friend WithEvents Spin_FailureSymShift As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YRefValsLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YRefValsLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_XRefValsLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC121 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XRefValsLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XRefValsLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_YRefValsLabel As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The X and Y RefVals controls are declared interleaved. Check_XRefValsLabel sits among the Y
    ''' label buttons, and Check_YRefValsLabel among the X label buttons. Their position in this
    ''' list does not group them by axis; only the X or Y in each name does.
    ''' </summary>
    Friend WithEvents Combo_XRefVals As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YRefVals As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC124 As RenlevoControls.PanelNC
    Friend WithEvents Btn_YRefValsCustomFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_YRefValsCustomLabel As RenlevoControls.TextBoxNC
    Friend WithEvents Check_YRefValsCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YRefValsCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_YRefValsCustomFont As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Each RefVals axis has a custom set made up of a TextBox_…CustomLabel with a
    ''' Check_…CustomLabel, a Btn_…CustomFont and a Btn_…CustomLayout, each with its own Check_ box,
    ''' and a CheckedListBox of groups. The Y set is declared before the X set, and both lists are
    ''' CheckedListBox like the other checked ListBox_ fields.
    ''' </summary>
    Friend WithEvents ListBox_YRefValsGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_YRefValsCustomLayout As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC163 As RenlevoControls.PanelNC
    Friend WithEvents Btn_XRefValsCustomLayout As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XRefValsCustomFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_XRefValsCustomLabel As RenlevoControls.TextBoxNC
    Friend WithEvents Check_XRefValsCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XRefValsCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_XRefValsCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents ListBox_XRefValsGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents Spin_GLabelLineWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
    Friend WithEvents Spin_GLabelLineWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_GLabelCustomLineWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_GLabelLineLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_GLabelCustomLineLength As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendLineSymSource As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC41 As RenlevoControls.LabelNC
    Friend WithEvents Panel_LegendLineSym As RenlevoControls.PanelNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC25 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_XRefValsLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_YRefValsLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC70 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_LegendLineSymSizeSource As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC26 As RenlevoControls.PanelNC
    Friend WithEvents Panel_AuxLine As RenlevoControls.PanelNC
    Friend WithEvents Btn_AuxLineFillFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AuxCLLineFillFormat As RenlevoControls.ButtonNC
    Friend WithEvents Check_AuxLineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_AuxCLLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AuxLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_AuxCLLineFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AuxLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AuxCLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_AuxCL As RenlevoControls.PanelNC
    Friend WithEvents Panel_MainCL As RenlevoControls.PanelNC
    Friend WithEvents Panel_RefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents Btn_RefLineSingle As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_RefLineSingle As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_CensorSyms As RenlevoControls.PanelNC
    Friend WithEvents Panel_DataSyms As RenlevoControls.PanelNC
    ''' <summary>
    ''' Fill direction boxes exist for the main line, the Aux line and the main 1G line, but for no
    ''' CL line. Code that walks all the line fills cannot expect a direction box for
    ''' Check_MainCLLineFill, Check_AuxCLLineFill or Check_MainCLLineFill1G.
    ''' </summary>
    Friend WithEvents DropDown_MainLineFillDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_AuxLineFillDirection As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' The fields ending in 1G repeat the main line, main CL line, symbol and single reference line
    ''' controls. Panel_MainLine1G, Panel_MainCL1G, Panel_Symbols1G and Panel_RefLineSingle1G are
    ''' declared alongside Panel_MainLine, Panel_MainCL, Panel_Symbols and Panel_RefLineSingle.
    ''' Btn_DataSymbol1G and Check_DataSymbol1G have no unsuffixed counterparts. Among the line
    ''' fills, only the two 1G fills have transparency spinners.
    ''' </summary>
    Friend WithEvents Btn_DataSymbol1G As RenlevoControls.SplitButton
    Friend WithEvents Check_DataSymbol1G As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_MainLine1G As RenlevoControls.PanelNC
    Friend WithEvents Btn_MainLineFillFormat1G As RenlevoControls.SplitButton
    ''' <summary>
    ''' Btn_MainLineFormat1G, Btn_MainCLLineFormat1G and their fill buttons are SplitButton, whereas
    ''' Btn_MainLineFormat and Btn_MainCLLineFormat are ButtonNC. Code shared between the two sets
    ''' has to accept both types.
    ''' </summary>
    Friend WithEvents Btn_MainLineFormat1G As RenlevoControls.SplitButton
    Friend WithEvents DropDown_MainLineFillDirection1G As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel_MainCL1G As RenlevoControls.PanelNC
    Friend WithEvents Btn_MainCLLineFillFormat1G As RenlevoControls.SplitButton
    Friend WithEvents Btn_MainCLLineFormat1G As RenlevoControls.SplitButton
    Friend WithEvents Check_MainCLLine1G As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MainCLLineFill1G As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MainLineFill1G As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_MainLine1G As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_Symbols1G As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
    Friend WithEvents Spin_MainLineFillTransparency1G As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
    Friend WithEvents Spin_MainCLLineFillTransparency1G As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents Panel_RefLineSingle1G As RenlevoControls.PanelNC
    Friend WithEvents Btn_RefLineSingle1G As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_RefLineSingle1G As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents Combo_ExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC35 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
    Friend WithEvents Combo_ExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_ExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC36 As RenlevoControls.LabelNC
    Friend WithEvents Radio_ExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_ExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label146 As RenlevoControls.LabelNC
    Friend WithEvents Label151 As RenlevoControls.LabelNC
    Friend WithEvents Label160 As RenlevoControls.LabelNC
    Friend WithEvents Label161 As RenlevoControls.LabelNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPanel_4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabControlNC3 As RenlevoControls.TabControlNC
    Friend WithEvents PanelNC36 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AtRiskTableFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC42 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AtRiskTableFill As RenlevoControls.SplitButton
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AtRiskTableTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_AtRiskTableFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AtRiskTableFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC44 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC49 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AtRiskTableTitle1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_AtRiskTableTitle1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_AtRiskTableTitle1Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_AtRiskTableShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC50 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AtRiskTableTitle2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_AtRiskTableTitle2 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_AtRiskTableTitle2Font As RenlevoControls.ButtonNC
    Friend WithEvents Check_AtRiskTableShowTitle1 As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC51 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC72 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AtRiskTableShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_AtRiskTable As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC73 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents Spin_AtRiskTableShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC75 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AtRiskTableMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC76 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC77 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AtRiskTableMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AtRiskTableMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AtRiskTableMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC78 As RenlevoControls.LabelNC
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC53 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC80 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AtRiskTableSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_AtRiskTableVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC81 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC82 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC83 As RenlevoControls.LabelNC
    Friend WithEvents Spin_AtRiskTableSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC84 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC85 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC86 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC87 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC88 As RenlevoControls.LabelNC
    Friend WithEvents Spin_SummaryMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SummaryMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SummaryMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AtRiskTableMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SummaryMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC89 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents Btn_AtRiskTableOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AtRiskTableOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The AtRiskTable G label controls mirror the legend's G label set under an AtRiskTable
    ''' prefix: Font and FontI, Shift and ShiftI, a text box, and custom check boxes for label,
    ''' layout, font, line length and line width. The G value controls have shift buttons and a
    ''' layout check box but no font pair. Spin_GValueLineLength and Spin_GValueLineWidth lack the
    ''' AtRiskTable prefix.
    ''' </summary>
    Friend WithEvents Btn_AtRiskTableGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AtRiskTableGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_AtRiskTableGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents Check_AtRiskTableGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AtRiskTableGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AtRiskTableGLabelCustomFont As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' With CheckOnClick left False, the first click on a CheckedListBox item only selects it and a
    ''' second click toggles the check. Code that reacts to SelectedIndexChanged should not take a
    ''' selection to mean a change of checked state.
    ''' </summary>
    Friend WithEvents ListBox_GroupAtRiskTable As System.Windows.Forms.CheckedListBox
    Friend WithEvents DropDown_AtRiskTableGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_AtRiskTableGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AtRiskTableGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AtRiskTableGValueShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Check_AtRiskTableGValueCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_AtRiskTableGValueShift As RenlevoControls.ButtonNC
    Friend WithEvents Spin_AtRiskTableGroupIndent As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_AtRiskTableContents As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_AtRiskTableGValueColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_AtRiskTableMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AtRiskTableGLabelLineLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AtRiskTableGLabelLineWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_AtRiskTableGLabelCustomLineLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_AtRiskTableGLabelCustomLineWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_AtRiskTableWidthSourceGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_GValueLineLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel_AtRiskTableLineSym As RenlevoControls.PanelNC
    Friend WithEvents DropDown_AtRiskTableLineSymSizeSource As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_AtRiskTableLineSymSource As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_AtRiskTableDispLineGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_GValueLineWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_NumberAtRiskTableX As RenlevoControls.ButtonNC
    Friend WithEvents Combo_AtRiskTableGLabelPrefix As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_AtRiskTableShowGLabelPrefix As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC102 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline55 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_ShowGroupHeading As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The legend has both a check box, Check_LegendShowGroups, and a drop-down,
    ''' DropDown_LegendShowGroups, while the AtRiskTable has only DropDown_AtRiskTableShowGroups.
    ''' Check_ShowByGroups and Check_ShowGroupHeading carry neither prefix, so their names do not
    ''' tie them to the legend or to the AtRiskTable.
    ''' </summary>
    Friend WithEvents DropDown_AtRiskTableShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC101 As RenlevoControls.LabelNC

    ''' <summary>
    ''' These two fields are Friend, not Private, so any class in the same assembly can read or
    ''' replace the plot settings held here.
    ''' </summary>
    Friend Plot As KMPlotFileModule.KMPlotType
    Friend PlotInput As KMPlotFileModule.KMPlotInType
    ''' <summary>
    ''' This field is not declared WithEvents, so no Handles clause can refer to it. Events on this
    ''' button have to be attached with AddHandler and removed with RemoveHandler.
    ''' </summary>
    ''' <summary>
    ''' Fields declared with Dim at class level are Private. Integer fields such as this one start
    ''' at 0 until assigned, and 0 is also a valid first tab index, so the default value alone does
    ''' not show that no tab has been picked.
    ''' </summary>
    Dim _selectedTabIndex As Integer
    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until ReDim or an assignment
    ''' gives them storage. Before that, reading Length, indexing or iterating with For Each throws
    ''' NullReferenceException, and UBound throws ArgumentNullException.
    ''' </summary>
    Dim LabelTexts() As String
    ''' <summary>
    ''' ButtonTexts is sized separately from LabelTexts, and each array throws
    ''' IndexOutOfRangeException past its own upper bound. If LabelTexts is given an upper bound of
    ''' 5 and ButtonTexts one of 3, index 4 is valid in LabelTexts and throws in ButtonTexts. A loop
    ''' that indexes both with one counter needs both arrays to reach that counter.
    ''' </summary>
    Dim ButtonTexts() As String
    ''' <summary>
    ''' MaxIndex starts at 0, and VB For loops include their upper bound. A loop written as For i =
    ''' 0 To MaxIndex therefore runs once, with i = 0, even before MaxIndex is set.
    ''' </summary>
    Dim MaxIndex As Integer
    ''' <summary>
    ''' _indexB starts at 0 like MaxIndex, so using it as an index before any assignment addresses
    ''' element 0 rather than failing.
    ''' </summary>
    Dim _indexB As Integer
    ''' <summary>
    ''' _kmPlotIndex starts at 0, which is also a valid first index, so the default value alone
    ''' cannot signal that no plot has been chosen.
    ''' </summary>
    Friend _kmPlotIndex As Integer
    ''' <summary>
    ''' The LegendStructures fields are also Friend, so code outside this form can replace any of
    ''' them while the form is open.
    ''' </summary>
    Friend _axisParmsX As LegendStructures.AxisParmsType
    ''' <summary>
    ''' _axisParmsY has the same AxisParmsType as _axisParmsX, so a routine declared with an
    ''' AxisParmsType parameter can serve either axis when passed the matching field. _symbolData
    ''' and _symbolGroupsData use different types, SymbolStructure and SymbolGroupsStructure, so one
    ''' cannot stand in for the other.
    ''' </summary>
    Friend _axisParmsY As LegendStructures.AxisParmsType
    Friend _symbolData As LegendStructures.SymbolStructure
    Friend _symbolGroupsData As LegendStructures.SymbolGroupsStructure
    Friend _textLineData As LegendStructures.TextLineStructure
    Friend _tickmarkData As LegendStructures.TickmarkStructure
    Friend _fillData As LegendStructures.FillStructure
    Friend _lineGroupsData As LegendStructures.LineGroupsStructure
    Friend _fillGroupsData As LegendStructures.FillGroupsStructure
    Friend _lineAddEndsData As LegendStructures.LineAddEndsType
    Friend _numberFormatData As LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' Same as _kmPlotIndex: 0 is both the starting value and a valid index.
    ''' </summary>
    Friend _selectedPlotIndex As Integer
    Friend _metaData As LegendStructures.MetaType
    ''' <summary>
    ''' _isLoaded2 is Friend, while _isLoaded further down is Private, so code outside this form can
    ''' see only _isLoaded2. Both start False.
    ''' </summary>
    Friend _isLoaded2 As Boolean
    ''' <summary>
    ''' _plotCountA starts at 0. For i = 1 To _plotCountA runs zero times, but For i = 0 To
    ''' _plotCountA runs once, so the start index of a loop over it decides whether an unset count
    ''' still does one pass.
    ''' </summary>
    Dim _plotCountA As Integer
    ''' <summary>
    ''' These four fields are declared Integer, not Boolean, and all start at 0.
    ''' </summary>
    Dim XMajorActive As Integer
    ''' <summary>
    ''' In VB an Integer tested in an If converts to Boolean, with any nonzero value True and only 0
    ''' False. So 1, -1 and 5 in YMajorActive all test True. Converting the other way, CInt(True)
    ''' gives -1, not 1, so code that stores a Boolean here and then compares the field with 1 finds
    ''' them unequal.
    ''' </summary>
    Dim YMajorActive As Integer
    Dim XMinorActive As Integer
    Dim YMinorActive As Integer
    ''' <summary>
    ''' Boolean fields like this one and _isFlagD, _isFlagE and _isFlagF start False until assigned.
    ''' </summary>
    Dim _dataLimitsChanged As Boolean
    ''' <summary>
    ''' _countD starts at 0, like the other Integer counters here.
    ''' </summary>
    Dim _countD As Integer
    ''' <summary>
    ''' These three arrays follow the same rule as LabelTexts: they are Nothing until sized. A ReDim
    ''' without Preserve discards whatever they held before.
    ''' </summary>
    Dim _intArrayB() As Integer
    ''' <summary>
    ''' ReDim Preserve on a one-dimensional array such as _vLabOrder keeps the elements that still
    ''' fit. With an old upper bound of 4, ReDim Preserve _vLabOrder(2) keeps elements 0 to 2 and
    ''' drops 3 and 4, while ReDim Preserve _vLabOrder(6) keeps 0 to 4 and adds 5 and 6 as 0.
    ''' </summary>
    Dim _vLabOrder() As Integer
    ''' <summary>
    ''' Both splitter distances start at 0 until assigned. A restore step cannot tell an unsaved
    ''' distance from a saved distance of 0 by the value alone.
    ''' </summary>
    Dim SavedSplitterDistance As Integer
    Dim DefaultSplitterDistance As Integer
    ''' <summary>
    ''' IsLoading is declared Integer rather than Boolean and starts at 0.
    ''' </summary>
    Dim _isFlagF As Boolean
    ''' <summary>
    ''' These string fields start as Nothing. Calling a member such as Length or Trim on one before
    ''' it is assigned throws NullReferenceException, while String.IsNullOrEmpty accepts both
    ''' Nothing and text.
    ''' </summary>
    Dim _previousText As String
    ''' <summary>
    ''' The &amp; operator treats a Nothing string operand as no text. With _labelPrefix unset and
    ''' _baseLabel holding "Age", _labelPrefix &amp; _baseLabel gives "Age" without error, while
    ''' _labelPrefix.Length on the same unset field throws NullReferenceException.
    ''' </summary>
    Dim _labelPrefix As String
    Dim _baseLabel As String
    Dim _textD As String
    Dim _secondaryWrapperMarkup As String
    Dim _textF As String
    Dim _textG As String
    Dim _textH As String
    Dim _textI As String
    Dim _textJ As String
    Dim _textK As String
    Dim _textL As String
End Class
End Namespace
