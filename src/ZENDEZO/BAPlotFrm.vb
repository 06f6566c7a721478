' Declares the child controls and the state fields of a Windows Forms dialog class and holds no
' method bodies, so it fixes only names, types and access levels. Every control is a Friend
' WithEvents field: any method of the class can bind to its events with a Handles clause, and any
' code in the same assembly can reach the control by name. State fields split into Friend ones,
' open to other code in the assembly, and Dim ones, private to the class. No declaration creates
' an object, so each control field and each array stays Nothing until some code assigns it.
#Region "Imports"

Imports Reporting.LegendStructures

#End Region

Namespace ZENDEZO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public NotInheritable Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    ''' <summary>
    ''' Declaring Btn_Cancel and Btn_OK does not make either one the form's AcceptButton or
    ''' CancelButton, and it sets no DialogResult. Enter or Escape behaviour tied to them exists
    ''' only if code assigns those properties.
    ''' </summary>
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Because the field is WithEvents, assigning another ButtonNC to it later moves every
    ''' Handles-bound handler from the old instance to the new one, and assigning Nothing unhooks
    ''' them. Handlers attached with AddHandler stay on the old instance.
    ''' </summary>
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The order of these declarations has no effect on layout, z-order or tab order. Those come
    ''' from the Location, Dock and TabIndex values and from the order in which controls are added
    ''' to their parent's Controls collection.
    ''' </summary>
    Friend WithEvents TabButton_7 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' The compiler ties no TabButton_n field to TabPage_n or TabPanel_n. Matching numbers are a
    ''' naming pattern only, so any code that pairs a tab button with its page has to map each
    ''' number to its fields explicitly.
    ''' </summary>
    Friend WithEvents TabButton_10 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A Handles clause on this field may name only events declared on RenlevoControls.ButtonOrange
    ''' or its base types. An event that exists only on a type derived from it cannot be reached
    ''' through this field.
    ''' </summary>
    Friend WithEvents TabButton_5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_3 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' TabButton_1 to TabButton_16 are sixteen separate fields, and no array gathers them.
    ''' Highlighting one button and clearing the rest needs code that lists each field or first
    ''' builds such an array.
    ''' </summary>
    Friend WithEvents TabButton_1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_2 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A TabPage is shown only while it sits in a tab control's TabPages collection. Removing it
    ''' does not destroy it, so its child controls and their values survive and the page can be
    ''' added back without being rebuilt.
    ''' </summary>
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each TabPage_n has a TabPanel_n declared beside it. Declaring them side by side does not put
    ''' the panel on the page; that follows only from the Controls collection the panel is added to.
    ''' </summary>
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
    ''' <summary>
    ''' A page's index in its TabPages collection follows the order the pages were added, so
    ''' TabPage_10 need not sit at index 9 or 10. SelectedIndex, and any tab index saved from it,
    ''' refers to that position, not to the number in the name.
    ''' </summary>
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_11 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' In Windows Forms, hiding a container also hides its children, and a child's Visible property
    ''' then reads False even if it was set True, because Visible reports whether the control is
    ''' actually shown.
    ''' </summary>
    Friend WithEvents Panel_Sunflowers As RenlevoControls.PanelNC
    Friend WithEvents Check_Sunflowers As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_LinRegYXLine and Check_LinRegXY are distinct fields whose names differ only in the
    ''' order of X and Y and a Line suffix. Code meant for one of them has to name it exactly.
    ''' </summary>
    Friend WithEvents Check_LinRegYXLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Connect As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_ and Btn_ fields with matching suffixes, such as Check_Spline and Btn_Spline, are
    ''' separate controls. Nothing in these declarations links them, so enabling or disabling one
    ''' leaves the other as it was.
    ''' </summary>
    Friend WithEvents Check_Spline As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_MedSmooth, Check_MedSmoothFill, Btn_MedSmooth and Btn_MedSmoothFill are four separate
    ''' controls. A handler written for the line pair does not run for the fill pair unless its
    ''' Handles clause lists those fields too.
    ''' </summary>
    Friend WithEvents Check_MedSmooth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LOESS As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Poly As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_CLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_PLLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Resids As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Combo_Legend, Btn_LegendFont, Btn_LegendShift and Check_Legend follow the same four-field
    ''' shape as each title set. The Legend2 fields, with Check_LegendShowTitle2 as their check box,
    ''' repeat that shape, so a change to one set's handling has to be repeated for the other.
    ''' </summary>
    Friend WithEvents Combo_Legend As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_LegendFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Titles form eight sets: Top, Bottom, Right and Left, each with a 1 and a 2. Each set has
    ''' four fields: a Check_, a Combo_, a Font button and a Shift button, as with Check_TitleTop1,
    ''' Combo_TitleTop1, Btn_TitleTop1Font and Btn_TitleTop1Shift. Adding a per-title setting means
    ''' touching all eight sets.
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
    ''' <summary>
    ''' Btn_ fields use three types here: ButtonNC, SplitButton and ButtonOrange. A handler shared
    ''' between Btn_InteriorFill and a ButtonNC field compiles only if the event it names exists on
    ''' both types with a matching signature.
    ''' </summary>
    Friend WithEvents Btn_InteriorFill As RenlevoControls.SplitButton
    Friend WithEvents Btn_BackgroundFill As RenlevoControls.SplitButton
    ''' <summary>
    ''' BoxPlot, DotPlot, Histo and DTrace each come as a Hort and a Vert check box plus a Btn_
    ''' field with the same suffix, sixteen controls in all, declared in scattered places. Code that
    ''' treats them as a grid has to name every one.
    ''' </summary>
    Friend WithEvents Check_BoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BoxPlotVert As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Grid check boxes use X and Y, as in Check_MajorGridX, while the grid SplitButtons use H and
    ''' V, as in Btn_GridMajorH and Btn_GridMajorV. Which check box goes with which button is
    ''' settled only by the code that uses them, not by the names.
    ''' </summary>
    Friend WithEvents Check_MajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridX As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Line1 and Line2 each have a Hort and a Vert check box and a SplitButton for each, from
    ''' Btn_Line1Hort to Btn_Line2Vert, eight fields in all.
    ''' </summary>
    Friend WithEvents Check_Line1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_MinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_Line2Hort As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The DataBars, DataTicks and DataLines check boxes each come for Left, Right, Top and Bottom,
    ''' twelve in all. DataBars and DataTicks also have four Btn_ fields each, with the same side
    ''' suffixes.
    ''' </summary>
    Friend WithEvents Check_DataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataBarsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DotPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DotPlotVert As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Check_HMean and Check_VMean pair with Btn_HMean and Btn_VMean. One handler can serve several
    ''' of these fields only if each appears in its Handles clause, and the sender argument then
    ''' tells them apart by reference.
    ''' </summary>
    Friend WithEvents Check_HMean As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_VMean As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel49 As RenlevoControls.PanelNC
    Friend WithEvents Panel48 As RenlevoControls.PanelNC
    Friend WithEvents Check_DataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLinesBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_LeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Combo_TopLabel As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Axis labels have one Check_, one Combo_, a Font button and a Shift button per side, for
    ''' example Check_LeftLabel, Combo_LeftLabel, Btn_LeftAxisLabelFont and Btn_LeftLabelShift. The
    ''' font buttons carry AxisLabel in their names while the others carry only Label.
    ''' </summary>
    Friend WithEvents Check_BottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel50 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Each side has a Check_ line field and a SplitButton line field, such as Check_RightLine with
    ''' Btn_RightAxisLine. The buttons carry AxisLine in their names, while the check boxes carry
    ''' only Line.
    ''' </summary>
    Friend WithEvents Check_RightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LeftLine As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Each axis side has its own Major and Minor tick button, eight in all across Top, Left, Right
    ''' and Bottom. Each is a separate WithEvents field that needs its own Handles entry or
    ''' AddHandler call.
    ''' </summary>
    Friend WithEvents Btn_TopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftMinorTick As RenlevoControls.ButtonNC
    ''' <summary>
    ''' RefLab buttons come in Font, Shift and Format kinds for each of Left, Right, Top and Bottom,
    ''' twelve ButtonNC fields. Their declarations are spread out, with the Format ones declared
    ''' last.
    ''' </summary>
    Friend WithEvents Btn_LeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksTop As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_DataTicksLeft As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents TabPage_5 As System.Windows.Forms.TabPage
    Friend WithEvents TabButton_11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel_5 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_3 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' Tick settings are twelve CheckBoxNC fields: Major, Minor and TickLabels for each of Right,
    ''' Left, Bottom and Top, such as Check_MinorTicksBottom. A loop over sides has to list all four
    ''' fields for each kind.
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
    ''' <summary>
    ''' The Fmt suffix is not used evenly. Btn_LinRegYXLineFmt, Btn_CLLineFmt and Btn_ResidsFmt
    ''' carry it, while Btn_Connect, Btn_Spline and Btn_PolyLine, declared in the same run, do not,
    ''' so a search for Fmt misses some of these buttons.
    ''' </summary>
    Friend WithEvents Btn_LinRegYXLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_HMean As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VMean As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Connect As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Spline As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MedSmooth As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LOESS As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PolyLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PLLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ResidsFmt As RenlevoControls.ButtonNC
    ''' <summary>
    ''' HeadingUnderline fields are numbered, but the numbers skip many values and are declared out
    ''' of order. No array holds them, and the numbers serve as no index.
    ''' </summary>
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Label56 is a LabelNC even though it shares the Label prefix with System.Windows.Forms.Label
    ''' fields such as Label8, so the name alone does not show the type. Only the LabelNC-typed ones
    ''' can go into _labelArray.
    ''' </summary>
    Friend WithEvents Label56 As RenlevoControls.LabelNC
    Friend WithEvents Label16 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline34 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label141 As RenlevoControls.LabelNC
    Friend WithEvents Label144 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Every label and title has its own Shift button; Btn_TitleTop1Shift and Btn_TitleTop2Shift,
    ''' for example, are distinct fields. A handler meant to serve several of them must list each
    ''' one.
    ''' </summary>
    Friend WithEvents Btn_TopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabShift As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Btn_LegendShift and the spin boxes Spin_LegendShiftH and Spin_LegendShiftV are separate
    ''' controls. These declarations do not make either one reflect the other.
    ''' </summary>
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
    Friend WithEvents Btn_RightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Combo_RightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_TopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents Btn_RightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomMinorTick As RenlevoControls.ButtonNC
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
    ''' <summary>
    ''' Spin_BorderTop, Spin_BorderBottom, Spin_BorderRight and Spin_BorderLeft are four separate
    ''' SpinBoxNC fields. No array groups them, although _spinBoxArray can hold them if code puts
    ''' them there.
    ''' </summary>
    Friend WithEvents Spin_BorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents TabButton_12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_12 As RenlevoControls.PanelLabelTop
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
    Friend WithEvents TabButton_15 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_14 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton_13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage_13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel_13 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_14 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel_15 As RenlevoControls.PanelLabelTop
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
    ''' Spin_IntTransparency, Spin_BGTransparency, Spin_LegendTransparency and
    ''' Spin_Line45FillTransparency are four separate SpinBoxNC fields. No declaration ties any of
    ''' them to a particular fill control.
    ''' </summary>
    Friend WithEvents Spin_IntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label20 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label162 As RenlevoControls.LabelNC
    Friend WithEvents Label163 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_LegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC107 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Check_LegendFill, Check_BackgroundFill and Check_InteriorFill each have a SplitButton
    ''' partner with the same suffix, as do the two Frame check boxes. These five pairs are distinct
    ''' from the ButtonNC fill buttons such as Btn_PolyFill.
    ''' </summary>
    Friend WithEvents Btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents Spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label157 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents Check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC109 As RenlevoControls.PanelNC
    ''' <summary>
    ''' This strip is followed by eleven items, TMS6_1 to TMS6_11. A Click handler fires only for
    ''' the items named in its Handles clause, so a handler shared across the strip must list each
    ''' item.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' ToolStripMenuItem.CheckOnClick is False by default. Clicking one of these items therefore
    ''' raises Click but leaves Checked unchanged unless code sets it.
    ''' </summary>
    Friend WithEvents TMS6_1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripItem belongs to one ToolStrip at a time. Adding one of these items to another
    ''' strip's Items removes it from this strip, which is why the other context menu needs items of
    ''' its own.
    ''' </summary>
    Friend WithEvents TMS6_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TMS6_10 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Item order within the strip comes from the Items collection, not from the number in the
    ''' name, so TMS6_11 need not be the eleventh entry the user sees.
    ''' </summary>
    Friend WithEvents TMS6_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spin_LegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_DataHeight As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Its items, TSM2_1 to TSM2_11, are separate objects from TMS6_1 to TMS6_11. A handler bound
    ''' to one strip's items does not fire for the other's.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' This strip's items use the prefix TSM, while the other strip's items use TMS, so a search on
    ''' one spelling misses the other strip. In a shared Click handler, comparing sender with a
    ''' field such as TSM2_1 using Is tells the items apart.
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
    ''' Spin_LegendMarginLeft, declared apart from its Right, Top and Bottom partners further down,
    ''' is a separate field from Spin_LegMargInLeft. The two margin sets can hold different values.
    ''' </summary>
    Friend WithEvents Spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Label167 As RenlevoControls.LabelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Several controls share the Ex prefix and are declared far apart: Spin_ExNumGroups,
    ''' Spin_ExNumPoints, the four Combo_Ex limits, the IntsOnly check boxes, Btn_ExNewData,
    ''' Check_ExActualSize and Btn_ExHide. Any grouping of them is left to code.
    ''' </summary>
    Friend WithEvents Spin_ExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline51 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' TabControlNC1 and TabControlNC2 are two separate fields of the same type. Settings read from
    ''' one say nothing about the other.
    ''' </summary>
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Radio_ fields run from Radio_1 to Radio_25 but are declared out of order, with Radio_22 to
    ''' Radio_25 much further down. A loop by number has to map each index to its field explicitly.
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
    ''' Fields ending in I, such as Spin_GLabelSymbolSizeI and Btn_GLabelFontI, are separate
    ''' controls from their unsuffixed namesakes like Spin_GLabelSymbolSize. Reading one never
    ''' reflects the other's value.
    ''' </summary>
    Friend WithEvents Spin_GLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_GLabelFontI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The four reference line coordinates X1, Y1, X2 and Y2 are TextBoxNC fields, not spin boxes.
    ''' Any code that turns their text into numbers has to handle text that does not parse,
    ''' including an empty box.
    ''' </summary>
    Friend WithEvents TextBox_RefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_RefLine As RenlevoControls.SplitButton
    ''' <summary>
    ''' Add and Delete buttons come in three pairs: Line, Symbol and Comment. Each pair is two
    ''' unrelated fields as far as the compiler is concerned, and the delete buttons are declared
    ''' much further down.
    ''' </summary>
    Friend WithEvents Btn_AddLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AddComment As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CommentFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_Comment As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_CommentLocationV As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' The comment's location comes from two text boxes, TextBox_CommentLocationH and
    ''' TextBox_CommentLocationV, while its angle and shifts come from three spin boxes. The two
    ''' kinds of input are read through different controls.
    ''' </summary>
    Friend WithEvents Spin_CommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_AddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents TextBox_RefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefSymbolX As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Btn_RefSym and Btn_RefLine are SplitButtons, unlike Btn_AddSymbol and Btn_AddLine, which are
    ''' ButtonNC. A handler shared across these four has to suit both types' events.
    ''' </summary>
    Friend WithEvents Btn_RefSym As RenlevoControls.SplitButton
    Friend WithEvents TextBox_GLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents Btn_GLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Btn_GLabelShiftI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' TabPage16, with no underscore, is a separate field from TabPage_16, though both have the
    ''' same type. Code that uses one name does not touch the other control.
    ''' </summary>
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents Btn_GLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' DropDown_ and Combo_ prefixes both name ComboBoxNC fields. The prefix means nothing to the
    ''' compiler, so either kind can go in _comboBoxArray1 or _comboBoxArray2.
    ''' </summary>
    Friend WithEvents DropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_TLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_TLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_TLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_TLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Spin_TLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_TLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Spin_TLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_TLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_TLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_TLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_TLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Combo_TrendLineLabel As RenlevoControls.ComboBoxNC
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
    ''' The V and S label sets mostly spell their Check_ fields with VLab and SLab, as in
    ''' Check_VLabCustomLength, while their other fields use VLabel and SLabel, as in
    ''' Spin_VLabelLength. Check_SLabelCustomSize uses the longer form, so a search on one spelling
    ''' misses some fields.
    ''' </summary>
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
    ''' <summary>
    ''' TextBox_ValueLineLabel and TextBox_RefSymbolLabel are separate from the TextBox_LegendTitle
    ''' fields declared later. A label typed here is not a legend title unless code copies it there.
    ''' </summary>
    Friend WithEvents TextBox_ValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox_RefSymbolLabel As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Check_ShowByGroups and Check_LegendShowGroups are different controls despite their similar
    ''' names.
    ''' </summary>
    Friend WithEvents Check_ShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents Radio_25 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_24 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_23 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_22 As RenlevoControls.RadioButtonNC
    Friend WithEvents Check_LegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_LegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMarginBottom As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The LegMargIn spin boxes are distinct from the Spin_LegendMargin ones. Left, Right, Top and
    ''' Bottom exist in both sets, such as Spin_LegendMarginLeft and Spin_LegMargInLeft, and only
    ''' the LegMargIn set has a BetweenColumns field.
    ''' </summary>
    Friend WithEvents Spin_LegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegMargInLeft As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' These three DropDown fields end in Grp, while the matching check boxes and titles end in
    ''' Group, as in Check_LegendNewColGroup. The RefSym drop-downs keep their full suffix.
    ''' </summary>
    Friend WithEvents DropDown_LegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_GLabelCustomSize As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' There are four NewCol check boxes, for Value, RefSym, Group and Trend, declared in three
    ''' different places.
    ''' </summary>
    Friend WithEvents Check_LegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents Spin_SLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_SLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_LegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_SLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDown_TLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_LegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox_LegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents DropDown_NumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
    ''' <summary>
    ''' DropDown_LegendEntryOrder, DropDown_LegendLabelOrder and ListBox_LegendEntryOrder are three
    ''' separate controls. Changing the list's order does not change either drop-down.
    ''' </summary>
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
    Friend WithEvents PanelNC141 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The four vertical spacing spin boxes are Spin_GLabVSpace, Spin_TLabVSpace, Spin_VLabVSpace
    ''' and Spin_RLabVSpace. Each is declared just before its check box: Check_LegendVSpaceGroup,
    ''' Trend, Value and RefSym. The R prefix is used nowhere else among these label fields.
    ''' </summary>
    Friend WithEvents Spin_GLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_LegendVSpaceGroup As RenlevoControls.CheckBoxNC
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
    Friend WithEvents Spin_LegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents Label174 As RenlevoControls.LabelNC
    ''' <summary>
    ''' On a CheckedListBox, ItemCheck is raised before the item's check state changes. Inside that
    ''' handler, CheckedItems and GetItemChecked still report the old state, and e.NewValue holds
    ''' the coming one. Calling SetItemChecked or SetItemCheckState from code raises ItemCheck as
    ''' well, so a handler that changes check states can re-enter itself.
    ''' </summary>
    Friend WithEvents ListBox_TrendLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' CheckedListBox.CheckOnClick defaults to False. The first click on an unselected row only
    ''' selects it, and a further click toggles its check.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraSymbols As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' CheckedItems and CheckedIndices are views over Items. A loop that removes rows by index has
    ''' to run from the last index down to 0, or it skips the row that moves into a freed slot.
    ''' </summary>
    Friend WithEvents ListBox_LegendExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Items holds Object values and shows each one through ToString unless DisplayMember says
    ''' otherwise. Unless the items carry their own data, the row index is what code has to use to
    ''' tie a row to anything else.
    ''' </summary>
    Friend WithEvents ListBox_GroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC97 As RenlevoControls.PanelNC
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The same ItemCheck ordering applies to this list and to ListBox_ExtraSymbols and
    ''' ListBox_Comment below.
    ''' </summary>
    Friend WithEvents ListBox_ExtraLines As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' SelectedIndex is -1 when no row is selected, so code that indexes an array or Items with it
    ''' has to check for -1 first.
    ''' </summary>
    Friend WithEvents ListBox_ExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_Comment As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
    Friend WithEvents TextBox_LegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents Check_LegendTitleGroup As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' There are four legend title sets, for Group, Trend, Value and RefSym. Each has a Check_, a
    ''' TextBox_, a Layout button and a Font button, sixteen fields in all.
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
    Friend WithEvents Btn_DataTicksBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC145 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC146 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC132 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC138 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC147 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC150 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC149 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC148 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The four Btn_DataRefLines fields sit beside the Check_DataLines check boxes for Left, Right,
    ''' Top and Bottom. Because the names differ, a search for DataLines finds only the check boxes.
    ''' </summary>
    Friend WithEvents Btn_DataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC151 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC152 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents Btn_BoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_HistoHort As RenlevoControls.ButtonNC
    Friend WithEvents Check_HistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_HistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_HistoVert As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC60 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC155 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC156 As RenlevoControls.PanelNC
    Friend WithEvents Btn_DTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents Check_DTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel21 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Up and Down buttons come in pairs: OrderUpVert with OrderDownVert, OrderUpHort with
    ''' OrderDownHort, LegendEntryOrderUp with LegendEntryOrderDown, PaintUp with PaintDown, and
    ''' LegendOrderUp with LegendOrderDown. No declaration binds a pair to the list it sits beside.
    ''' </summary>
    Friend WithEvents Btn_OrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OrderUpVert As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBox_BorderOrderVert and ListBox_BorderOrderHort are RenlevoControls.ListBoxNC, not
    ''' CheckedListBox like the legend and extra lists. The ItemCheck notes for those lists do not
    ''' carry over to them.
    ''' </summary>
    Friend WithEvents ListBox_BorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents Btn_OrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_BorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Btn_PetalLine As RenlevoControls.SplitButton
    Friend WithEvents Spin_SunXBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunYBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunMaxPetals As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SunZBins As RenlevoControls.SpinBoxNC
    Friend WithEvents Check_ShowSymbols As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so its
    ''' handler may touch controls directly. A new Tick is not delivered while a handler is still
    ''' running unless that handler pumps messages, for example through Application.DoEvents.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelNC159 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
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
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents Label104 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Btn_NumberMajorTicksX, Btn_NumberMajorTicksY and the two NumberMinorTicks buttons cover X
    ''' and Y separately. Btn_ExtendXAxis and Btn_ExtendYAxis follow the same split.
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
    ''' DropDown_ScaleX, DropDown_LogBaseX and DropDown_LogFormatX mirror DropDown_ScaleY,
    ''' DropDown_LogBaseY and DropDown_LogFormatY. Each axis keeps its own three fields, and nothing
    ''' here keeps the two sets in step.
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
    ''' HeadingLine1 is a RenlevoControls.HeadingLine, a different type from the many
    ''' HeadingUnderline fields, so it cannot share an array or variable typed as HeadingUnderline.
    ''' </summary>
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents Btn_LegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents Btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_LegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_DeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Btn_PaintUp, Btn_PaintDown, Btn_PaintFirst and Btn_PaintLast are declared around
    ''' ListBox_DrawOrder. Nothing here binds them to that list, so their handlers have to name it
    ''' themselves.
    ''' </summary>
    Friend WithEvents Btn_PaintDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBox_DrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents Btn_PaintLast As RenlevoControls.ButtonNC
    Friend WithEvents Btn_PaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The axis limits are ComboBoxNC fields, not spin boxes. If Combo_XAxisMin and Combo_XAxisMax
    ''' are compared as text, "10" sorts before "9", so a numeric comparison needs both values
    ''' converted first.
    ''' </summary>
    Friend WithEvents Combo_XAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YAxisMin As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Combo_XLineMin to Combo_YLineMax are four fields apart from the axis Min and Max combo
    ''' boxes, so line limits and axis limits can hold different values.
    ''' </summary>
    Friend WithEvents Combo_XLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YLineMin As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Crossing points come as four combo boxes: Y crosses X at Left and Right, and X crosses Y at
    ''' Top and Bottom. Each side is read from its own field.
    ''' </summary>
    Friend WithEvents Combo_YCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_YCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents Combo_XCrossesYBottom As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Combo_XGrid1, Combo_XGrid2, Combo_YGrid1 and Combo_YGrid2 are declared in mixed order. The
    ''' digit is the only thing that separates a first grid value from a second.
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
    ''' Check_ExXIntsOnly and Check_ExYIntsOnly are separate per-axis check boxes, next to the Ex
    ''' limit combo boxes declared below them.
    ''' </summary>
    Friend WithEvents Check_ExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_ExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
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
    ''' A SplitContainer creates its own Panel1 and Panel2. Child controls belong in those panels'
    ''' Controls collections, not in the container's own.
    ''' </summary>
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC104 As RenlevoControls.PanelNC
    Friend WithEvents PicBox As RenlevoControls.PictureBoxNC
    Friend WithEvents Panel_PicBox As RenlevoControls.PanelNC
    Friend WithEvents Check_ExActualSize As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' PanelCurved_ExHide and Btn_ExHide are separate fields. Hiding the panel would hide the
    ''' button too, if the button is one of its children.
    ''' </summary>
    Friend WithEvents PanelCurved_ExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_ExHide As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC108 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC105 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Detach As RenlevoControls.ButtonNC
    ''' <summary>
    ''' DropDown_ShowLegend, Check_Legend and Combo_Legend are three different controls, and these
    ''' declarations do not link them.
    ''' </summary>
    Friend WithEvents DropDown_ShowLegend As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Text on a RichTextBox returns plain text and drops all formatting. Keeping the notes'
    ''' formatting across a save and load requires the Rtf property instead.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Menu_File_New, Load, Save, OK and Cancel are separate ToolStripMenuItem fields. They appear
    ''' under Menu_File only if they are added to its DropDownItems, and each one raises its own
    ''' Click.
    ''' </summary>
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its name, this field is a ToolStripSeparator, not a menu item, so it has no Checked
    ''' state and no meaningful Click to handle.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Menu_File_Load and Menu_File_Save are separate items. A handler for one does not run for the
    ''' other unless both are named in its Handles clause.
    ''' </summary>
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is also a separator, even though it sits among the Menu_File items.
    ''' </summary>
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Menu_File_OK and Btn_OK are unrelated objects, as are Menu_File_Cancel and Btn_Cancel.
    ''' Making the menu and the button behave alike needs both listed in a shared handler, or one
    ''' handler calling the other.
    ''' </summary>
    Friend WithEvents Menu_File_OK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Cancel As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Btn_Help is a ButtonOrange like the TabButton fields, while Menu_Help_Plot and
    ''' Menu_Help_CommonComponents are menu items. The button and the items are reached through
    ''' different event types.
    ''' </summary>
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Symbols As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Symbols As RenlevoControls.PanelNC
    Friend WithEvents Btn_LeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_RightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_TopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents Btn_BottomRefLabFormat As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Line and fill settings come in separate pairs: Check_ConBandLine with Btn_ConBandLineFmt,
    ''' and Check_ConBandFill with Btn_ConBandFillFmt. ProbEllip, CL and PL follow the same pattern.
    ''' Nothing in these declarations ties a fill check box to its line check box.
    ''' </summary>
    Friend WithEvents Btn_ConBandLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConBandLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_OrthReg As RenlevoControls.ButtonNC
    Friend WithEvents Check_OrthReg As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_LinRegXY As RenlevoControls.ButtonNC
    Friend WithEvents Check_LinRegXY As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ProbEllipLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ProbEllipLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ProbEllipFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ProbEllipFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ConBandFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_ConBandFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_PLFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_CLFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_CLFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_PLFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' There are four Alpha spin boxes, for PL, CL, ConBand and ProbEllip, declared apart from the
    ''' check boxes whose names they echo.
    ''' </summary>
    Friend WithEvents Spin_AlphaPL As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Spin_NumCalc and Spin_NumCalcLoess are separate spin boxes, so a value set in one is not
    ''' seen in the other.
    ''' </summary>
    Friend WithEvents Spin_NumCalc As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Label8 is a System.Windows.Forms.Label, unlike the LabelNC labels around it; Label7,
    ''' Label11, Label13, Label15, Label17 and Label18 share that type. None of them can be stored
    ''' in a LabelNC variable or in _labelArray. With Option Strict Off such an assignment compiles
    ''' but throws InvalidCastException at run time.
    ''' </summary>
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Spin_AlphaCL As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaConBand As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaProbEllip As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC74 As RenlevoControls.LabelNC
    Friend WithEvents Btn_RobRegQ As RenlevoControls.ButtonNC
    Friend WithEvents Check_RobRegM As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_RobRegQ As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_RobRegM As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Spin_PolyOrder and Spin_LoessPolyOrder are distinct fields, declared far apart.
    ''' </summary>
    Friend WithEvents Spin_PolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC68 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_ConnectionOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_RowsInSmooth As RenlevoControls.SpinBoxNC
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Spin_LoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PanelNC162 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC165 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC164 As RenlevoControls.PanelNC
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PanelNC163 As RenlevoControls.PanelNC
    Friend WithEvents Check_RemoveIntercept As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC169 As RenlevoControls.PanelNC
    Friend WithEvents Btn_LinRegYXFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_LinRegYXFill As RenlevoControls.CheckBoxNC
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
    ''' <summary>
    ''' Six FillTo drop-downs exist, for Loess, Connect, Poly, LinReg, MedSmooth and Spline. Each
    ''' sits with a Check_ fill box and a Btn_ fill button of the same family, declared in a
    ''' different order.
    ''' </summary>
    Friend WithEvents DropDown_FillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDown_FillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents Spin_LoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel_RefLineSingle As RenlevoControls.PanelNC
    ''' <summary>
    ''' Both Line45 buttons, Btn_Line45 and Btn_Line45Fill, are SplitButtons, unlike most other fill
    ''' buttons, which are ButtonNC. The set also has its own drop-down, check boxes and
    ''' transparency spin box.
    ''' </summary>
    Friend WithEvents Btn_Line45 As RenlevoControls.SplitButton
    Friend WithEvents Check_Line45 As RenlevoControls.CheckBoxNC
    Friend WithEvents DropDown_Line45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents Check_Line45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_Line45Fill As RenlevoControls.SplitButton
    Friend WithEvents Spin_Line45FillTransparency As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The data label controls are one drop-down, two buttons and three check boxes:
    ''' Check_DataLabels plus the Size and Color override boxes.
    ''' </summary>
    Friend WithEvents DropDown_DataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_DataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents Check_DataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Plot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_CommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_CancelInteractive As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Upper, Lower and Diff each have Line, CILine and CIFill, with a Check_ and a Btn_ field for
    ''' each, eighteen controls in all, declared in mixed order.
    ''' </summary>
    Friend WithEvents Btn_UpperCILineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DiffLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_UpperLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LowerCILineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LowerLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DiffCILineFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_LowerCIFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DiffCIFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_UpperCIFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_UpperCIFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LowerCILine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DiffCIFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LowerCIFill As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents Check_UpperLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_UpperCILine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LowerLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DiffLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_DiffCILine As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Btn_LimitsFillFmt and Check_LimitsFill form one more fill pair, separate from the Upper,
    ''' Lower and Diff CIFill fields.
    ''' </summary>
    Friend WithEvents Btn_LimitsFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents Check_LimitsFill As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_CombineGroups As RenlevoControls.CheckBoxNC

#Region "Local Variables and Class Variables"

    ''' <summary>
    ''' In a VB.NET declaration list with a single As clause, all names take that type, so all three
    ''' fields here are Integer. Each starts at 0, which is also the first valid index. A value of 0
    ''' therefore cannot tell "never set" apart from "first item selected".
    ''' </summary>
    Dim _selectedTabIndex As Integer
    ''' <summary>
    ''' _ghostAction is an Integer, not an Enum, so the compiler checks none of the values stored in
    ''' it. Any meaning given to 1, 2 and so on lives only in the code that compares against them.
    ''' </summary>
    Dim _ghostAction As Integer

    ''' <summary>
    ''' Arrays declared with empty parentheses are Nothing until assigned or ReDim'd. Reading
    ''' Length, calling UBound or indexing them before that throws instead of returning an empty
    ''' result.
    ''' </summary>
    Dim _labelTexts() As String
    ''' <summary>
    ''' After ReDim _buttonTexts(9) the array has ten elements, indices 0 to 9, with UBound 9 and
    ''' Length 10. ReDim Preserve keeps existing values while changing the upper bound, and plain
    ''' ReDim resets every element to Nothing.
    ''' </summary>
    Dim _buttonTexts() As String

    ''' <summary>
    ''' As a Friend field, this can be set by other code in the assembly before the form is shown.
    ''' It starts at 0 when nobody sets it.
    ''' </summary>
    Friend _plotIndex As Integer

    ''' <summary>
    ''' Both fields are AxisParmsType. That unqualified type name, like those of the other
    ''' structures below, resolves through the Reporting.LegendStructures import or the enclosing
    ''' ZENDEZO namespace. Changing or removing that import changes which type these names bind to.
    ''' </summary>
    Friend _xAxisParms, _yAxisParms As AxisParmsType
    ''' <summary>
    ''' _fill and _fillGroups, like _symbol and _symbolGroups below, are separate fields of separate
    ''' types. A value held in the singular field puts nothing into the Groups field.
    ''' </summary>
    Friend _fill As FillStructure
    Friend _fillGroups As FillGroupsStructure
    Friend _lineGroups As LineGroupsStructure
    Friend _lineAddEnds As LineAddEndsType

    Friend _symbolGroups As SymbolGroupsStructure
    Friend _symbol As SymbolStructure
    Friend _textLine As TextLineStructure
    Friend _tickmarks As TickmarkStructure
    Friend _barData As BarType

    ''' <summary>
    ''' These counts start at 0. With a loop written as For i = 0 To count - 1, a count of 0 gives
    ''' an upper bound of -1, so the loop body runs no passes rather than failing.
    ''' </summary>
    Friend _plotDataCount As Integer
    ''' <summary>
    ''' With _plotLineCount = 3, the loop For i = 0 To _plotLineCount - 1 visits 0, 1 and 2, and
    ''' ReDim a(_plotLineCount - 1) gives exactly three slots.
    ''' </summary>
    Friend _plotLineCount As Integer
    Friend _plotSymbolCount As Integer
    Friend _plotTextCount As Integer

    ''' <summary>
    ''' A Double field starts at 0.0. Dividing by 0.0 does not throw; it yields Infinity, or NaN for
    ''' 0.0 / 0.0, and either value carries silently into any coordinate computed from it.
    ''' </summary>
    Friend _plotScale As Double
    ''' <summary>
    ''' Unlike _ghostAction, which is private to the class, this field is Friend, so other code in
    ''' the assembly can change it.
    ''' </summary>
    Friend _ghostLinePart As Integer

    ''' <summary>
    ''' The four _border fields share suffixes with the BoxPlot, DotPlot, DTrace and Histo controls,
    ''' but a field and a control with the same suffix are linked only by code that copies between
    ''' them.
    ''' </summary>
    Friend _borderBoxPlot As BorderBoxPlotType
    Friend _borderDotPlot As BorderDotPlotType
    Friend _borderDTrace As BorderDTraceType
    Friend _borderHisto As BorderHistoType
    Friend _metaInfo As MetaType
    Friend _numberFormat As NumberFormatStructure

    ''' <summary>
    ''' This is a Friend Boolean and starts False, so other code in the assembly sees False until
    ''' something sets it.
    ''' </summary>
    Friend _plotFlag As Boolean
    ''' <summary>
    ''' This type is fully qualified under Reporting.PlotPresets and does not come through the
    ''' Reporting.LegendStructures import at the top of the file.
    ''' </summary>
    Friend _plotInType As Reporting.PlotPresets.BAPlotInType
    ''' <summary>
    ''' Dim at class level declares Private fields. Unlike the Friend fields above, this field and
    ''' the ones below can be read or set only from within this class.
    ''' </summary>
    Dim _itemCount As Integer
    ''' <summary>
    ''' VB checks integer overflow by default, so incrementing this counter past 2147483647 raises
    ''' OverflowException rather than wrapping to a negative number.
    ''' </summary>
    Dim _plotCounterA As Integer
    ''' <summary>
    ''' _lowerMajorActive is an Integer. If it is used as a flag, CBool turns 0 into False and any
    ''' other value into True, so values such as 2 or -1 also count as True.
    ''' </summary>
    Dim _plotIndexA, _lowerMajorActive As Integer
    ''' <summary>
    ''' _plotIndexC pairs with _plotIndexA above, and _lowerMinorActive with _lowerMajorActive. All
    ''' four fields are private Integers starting at 0.
    ''' </summary>
    Dim _plotIndexC, _lowerMinorActive As Integer
    ''' <summary>
    ''' _plot is typed Reporting.PlotPresets.BAPlotType, a different type from BAPlotInType used by
    ''' _plotInType. Copying between the two needs field-by-field code or a conversion that one of
    ''' those types defines.
    ''' </summary>
    Dim _plot As Reporting.PlotPresets.BAPlotType
    ''' <summary>
    ''' The &amp; operator treats Nothing as an empty string, so "Plot: " &amp; _plotTitle yields
    ''' "Plot: " while the field is still Nothing. Calling a member on the field does not get that
    ''' treatment.
    ''' </summary>
    Dim _plotTitle As String
    ''' <summary>
    ''' Control arrays hold references, so each element is the same instance as the named WithEvents
    ''' field it was filled from, and changes made through either are seen by both. Events still
    ''' reach Handles methods only through the fields; putting a control in one of these arrays
    ''' binds no handler.
    ''' </summary>
    Dim _comboBoxArray1() As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' The same ComboBoxNC can sit in both _comboBoxArray1 and _comboBoxArray2. A change made
    ''' through either array then shows in the other and in the named field.
    ''' </summary>
    Dim _comboBoxArray2() As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Elements of _spinBoxArray are typed SpinBoxNC, so it holds only spin boxes. Its length is
    ''' whatever ReDim last gave it, not the number of spin box fields declared.
    ''' </summary>
    Dim _spinBoxArray() As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' This array is typed LabelNC, so it cannot take the System.Windows.Forms.Label fields
    ''' declared above (Label7, Label8, Label11, Label13, Label15, Label17, Label18).
    ''' </summary>
    Dim _labelArray() As RenlevoControls.LabelNC
    ''' <summary>
    ''' Elements are typed as System.Windows.Forms.Button, so members that exist only on a derived
    ''' button type need a cast before use.
    ''' </summary>
    Dim _buttonArray() As System.Windows.Forms.Button
    ''' <summary>
    ''' _optionCount is a private Integer starting at 0. Used as an upper bound in For i = 0 To
    ''' _optionCount - 1, that start value gives a loop that runs no passes.
    ''' </summary>
    Dim _optionCount As Integer
    ''' <summary>
    ''' As at 1079, the As clause covers every name in the list, so all three fields are Integer
    ''' arrays, and each is Nothing until assigned.
    ''' </summary>
    Dim _intArrayB() As Integer
    ''' <summary>
    ''' ReDim _intArrayC(4) gives five elements, all 0. Plain ReDim later sets every element back to
    ''' 0, while ReDim Preserve keeps them.
    ''' </summary>
    Dim _intArrayC() As Integer
    ''' <summary>
    ''' Setting SplitContainer.SplitterDistance to a value outside the range allowed by
    ''' Panel1MinSize and Panel2MinSize at the container's current size throws
    ''' ArgumentOutOfRangeException. Any restored distance should be checked against the container's
    ''' size at the time it is applied.
    ''' </summary>
    Dim _savedSplitterDistance As Integer
    ''' <summary>
    ''' Both fields are Integer and start at 0; _loadingFlag is an Integer, not a Boolean.
    ''' </summary>
    Dim _defaultSplitterDistance As Integer
    ''' <summary>
    ''' String fields start as Nothing. String.IsNullOrEmpty accepts that, but calling an instance
    ''' member on the field, such as Length or Trim, throws NullReferenceException until a value is
    ''' assigned. The same holds for _subtitleText and _footnoteText.
    ''' </summary>
    Dim _statusText As String
    ''' <summary>
    ''' Concatenating with &amp; works while _subtitleText is still Nothing, because Nothing acts as
    ''' an empty string there.
    ''' </summary>
    Dim _subtitleText As String
    ''' <summary>
    ''' Strings are immutable, so methods such as Trim or Replace return a new string and leave
    ''' _footnoteText unchanged unless the result is assigned back.
    ''' </summary>
    Dim _footnoteText As String

#End Region

End Class
End Namespace
