' Declares HistogramFrm, a sealed Windows Forms form in the ZENDEZO namespace, entirely as fields.
' The first group holds references to child controls, menus, context menus, a tooltip component
' and a BackgroundWorker. The second group holds axis parameters, legend and drawing structures,
' bin skip settings, control arrays, index arrays and two splitter distances. The body declares
' fields only, so it sets no call order, and each field keeps its type's default until assigned.
' Friend fields can be written from anywhere in the assembly, with no check on what is stored.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IContainer extends IDisposable, so disposing this container is how components added to it
    ''' get released. The field stays Nothing until a container is assigned, and calling Dispose on
    ''' it before then throws NullReferenceException, so any disposal step has to test for Nothing
    ''' first.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field below is only a typed reference; declaring it creates no control, so it
    ''' is Nothing until an instance is assigned and any member access before then throws
    ''' NullReferenceException. WithEvents fields are wrapped in properties by VB, so assigning a
    ''' new instance detaches Handles-bound handlers from the old object and attaches them to the
    ''' new one, but leaves the old control in its parent's Controls collection.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' SplitContainer1, SplitContainer2 and SplitContainer3 each own a Panel1, a Panel2 and a
    ''' splitter. A control placed in one panel is positioned relative to that panel, so moving a
    ''' splitter shifts everything inside the panels it separates.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' Sixteen TabButton fields, numbered 1 to 16, are declared out of numeric order, so the order
    ''' of these lines says nothing about the buttons' sequence or position. BtnHelp further down
    ''' uses the same ButtonOrange type.
    ''' </summary>
    Friend WithEvents TabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    ''' <summary>
    ''' TabControl1 is the standard WinForms TabControl, while TabControlNC2 further down is a
    ''' RenlevoControls type. On a standard TabPage, setting Visible does not hide its tab; a tab
    ''' only disappears when its page is removed from the TabPages collection.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC74 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC39 As RenlevoControls.PanelNC
    Friend WithEvents BtnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents ComboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
    Friend WithEvents BtnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents ComboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents CheckTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC32 As RenlevoControls.PanelNC
    Friend WithEvents BtnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents ComboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents CheckTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC37 As RenlevoControls.PanelNC
    Friend WithEvents BtnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents ComboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC69 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents BtnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents ComboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents BtnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
    Friend WithEvents ComboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents ComboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC34 As RenlevoControls.LabelNC
    Friend WithEvents CheckLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel50 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents BtnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents ComboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents ComboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents LabelNC29 As RenlevoControls.LabelNC
    Friend WithEvents CheckRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC77 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents BtnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents ComboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents BtnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents ComboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents CheckLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC20 As RenlevoControls.PanelNC
    Friend WithEvents DropDownHistoScale As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC19 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents ComboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC17 As RenlevoControls.LabelNC
    Friend WithEvents BtnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC65 As RenlevoControls.PanelNC
    Friend WithEvents BtnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents ComboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
    Friend WithEvents BtnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents ComboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC115 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Twenty-five radio fields, Radio1 to Radio25, are declared out of numeric order, so their
    ''' numbers do not follow the sequence of declarations.
    ''' </summary>
    Friend WithEvents Radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio5 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' ShapeContainer2 and RectangleShape1 come from the Visual Basic Power Packs. A RectangleShape
    ''' is drawn only while it belongs to a ShapeContainer's Shapes collection, and the
    ''' ShapeContainer is itself a control that has to sit in a parent's Controls collection to
    ''' appear.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents SpinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents Label167 As RenlevoControls.LabelNC
    Friend WithEvents Label218 As RenlevoControls.LabelNC
    Friend WithEvents SpinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents Label231 As RenlevoControls.LabelNC
    Friend WithEvents Label220 As RenlevoControls.LabelNC
    Friend WithEvents SpinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents Label219 As RenlevoControls.LabelNC
    ''' <summary>
    ''' TabPage16 and TabPage16b are separate fields of the same type, as are TabPage8 and
    ''' TabPage8b. A text search for the shorter name also matches the longer one as a prefix, so
    ''' renames and searches need to tell them apart.
    ''' </summary>
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC133 As RenlevoControls.PanelNC
    Friend WithEvents BtnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label177 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC136 As RenlevoControls.PanelNC
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents SpinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents DropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC64 As RenlevoControls.LabelNC
    Friend WithEvents Label216 As RenlevoControls.LabelNC
    Friend WithEvents Label217 As RenlevoControls.LabelNC
    Friend WithEvents SpinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC134 As RenlevoControls.PanelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label24 As RenlevoControls.LabelNC
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents Label22 As RenlevoControls.LabelNC
    Friend WithEvents SpinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents Label203 As RenlevoControls.LabelNC
    Friend WithEvents Label174 As RenlevoControls.LabelNC
    Friend WithEvents SpinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents Label229 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC61 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC58 As RenlevoControls.LabelNC
    Friend WithEvents DropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents DropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label230 As RenlevoControls.LabelNC
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC111 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC135 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC120 As RenlevoControls.PanelNC
    Friend WithEvents BtnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC92 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC103 As RenlevoControls.PanelNC
    Friend WithEvents BtnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents CheckLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC141 As RenlevoControls.PanelNC
    Friend WithEvents SpinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC137 As RenlevoControls.PanelNC
    Friend WithEvents SpinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents Label176 As RenlevoControls.LabelNC
    Friend WithEvents CheckGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC86 As RenlevoControls.PanelNC
    Friend WithEvents BtnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC85 As RenlevoControls.PanelNC
    Friend WithEvents BtnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
    Friend WithEvents TextBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents CheckGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC76 As RenlevoControls.PanelNC
    Friend WithEvents SpinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Label187 As RenlevoControls.LabelNC
    Friend WithEvents SpinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Label178 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    Friend WithEvents DropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents Label191 As RenlevoControls.LabelNC
    Friend WithEvents DropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC79 As RenlevoControls.PanelNC
    ''' <summary>
    ''' ListBoxLegendExtraLines, like ListBoxExtraLines and ListBoxComment, is a standard
    ''' CheckedListBox rather than a RenlevoControls list. Its ItemCheck event fires before the
    ''' check state changes, so a handler that reads CheckedItems there sees the old state and must
    ''' use the event's NewValue. With CheckOnClick left False, the first click only selects an item
    ''' and a second click toggles it.
    ''' </summary>
    Friend WithEvents ListBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelNC81 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC118 As RenlevoControls.PanelNC
    Friend WithEvents BtnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents CheckLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC143 As RenlevoControls.PanelNC
    Friend WithEvents SpinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC83 As RenlevoControls.PanelNC
    Friend WithEvents SpinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC93 As RenlevoControls.PanelNC
    Friend WithEvents SpinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC94 As RenlevoControls.PanelNC
    Friend WithEvents BtnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC95 As RenlevoControls.PanelNC
    Friend WithEvents BtnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents Label186 As RenlevoControls.LabelNC
    Friend WithEvents CheckVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel11 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC96 As RenlevoControls.PanelNC
    Friend WithEvents SpinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Label192 As RenlevoControls.LabelNC
    Friend WithEvents SpinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents Label193 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC54 As RenlevoControls.LabelNC
    Friend WithEvents DropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel13 As RenlevoControls.PanelNC
    Friend WithEvents Label202 As RenlevoControls.LabelNC
    Friend WithEvents DropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents BtnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents BtnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage6b As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1b As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC127 As RenlevoControls.PanelNC
    Friend WithEvents BtnDeleteLine As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBoxExtraLines keeps check state per item, so removing an item drops its check state with
    ''' it. SelectedIndex is -1 when nothing is selected, and Items.RemoveAt with an index outside 0
    ''' to Count minus 1 throws ArgumentOutOfRangeException, so removing the selected entry needs a
    ''' guard for an empty list or no selection.
    ''' </summary>
    Friend WithEvents ListBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents BtnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC128 As RenlevoControls.PanelNC
    Friend WithEvents TextBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents BtnRefLine As RenlevoControls.SplitButton
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC38 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC43 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC47 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC14 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC49 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC46 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC48 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC44 As RenlevoControls.LabelNC
    Friend WithEvents TabPage2b As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC129 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents BtnDeleteComment As RenlevoControls.ButtonNC
    ''' <summary>
    ''' ListBoxComment follows the same CheckedListBox rules. Its Items and CheckedIndices shift
    ''' down after a removal, so code that removes several entries by index has to go from the
    ''' highest index to the lowest, or it will skip or remove the wrong entries.
    ''' </summary>
    Friend WithEvents ListBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents BtnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC131 As RenlevoControls.PanelNC
    Friend WithEvents SpinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC27 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC25 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents SpinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents Label172 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents Label170 As RenlevoControls.LabelNC
    Friend WithEvents SpinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents BtnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents TextBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC42 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC45 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC56 As RenlevoControls.LabelNC
    Friend WithEvents TabPage8b As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage9b As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel21 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents BtnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC60 As RenlevoControls.PanelNC
    Friend WithEvents BtnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents BtnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents CheckDotPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents BtnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxBorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents CheckBoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents BtnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents SpinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC71 As RenlevoControls.PanelNC
    Friend WithEvents SpinBGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label20 As RenlevoControls.LabelNC
    Friend WithEvents BtnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents CheckBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC68 As RenlevoControls.PanelNC
    Friend WithEvents BtnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents SpinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label150 As RenlevoControls.LabelNC
    Friend WithEvents Label149 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents SpinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label146 As RenlevoControls.LabelNC
    Friend WithEvents Label151 As RenlevoControls.LabelNC
    Friend WithEvents Label160 As RenlevoControls.LabelNC
    Friend WithEvents Label161 As RenlevoControls.LabelNC
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    Friend WithEvents BtnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents BtnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents BtnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNC67 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents BtnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents CheckExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents HeadingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC60 As RenlevoControls.LabelNC
    Friend WithEvents ComboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC35 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC52 As RenlevoControls.LabelNC
    Friend WithEvents ComboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC36 As RenlevoControls.LabelNC
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
    Friend WithEvents SpinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label169 As RenlevoControls.LabelNC
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage16b As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC104 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelPicBox As RenlevoControls.PanelNC
    Friend WithEvents PicBox As RenlevoControls.PictureBoxNC
    Friend WithEvents PanelNC105 As RenlevoControls.PanelNC
    Friend WithEvents CheckExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC108 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents BtnExHide As RenlevoControls.ButtonNC
    Friend WithEvents PanelButtons As RenlevoControls.PanelNC
    Friend WithEvents BtnCancel As RenlevoControls.ButtonNC
    Friend WithEvents BtnOK As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Thread1 is a BackgroundWorker. Its DoWork event runs on a thread-pool thread, so controls
    ''' must not be touched there. ProgressChanged and RunWorkerCompleted are raised through the
    ''' synchronization context of the thread that called RunWorkerAsync, which is the UI thread
    ''' when a form starts the worker. RunWorkerAsync throws InvalidOperationException while IsBusy
    ''' is True. ReportProgress throws unless WorkerReportsProgress is True, and CancelAsync throws
    ''' unless WorkerSupportsCancellation is True; both flags default to False.
    ''' </summary>
    Friend WithEvents Thread1 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' One ToolTip component can hold text for many controls, stored per control through SetToolTip
    ''' and read back with GetToolTip. Tips show only while the component's Active property is True.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' ContextMenuStrip1 is a standard ContextMenuStrip. When one strip is attached to several
    ''' controls, its SourceControl property reports which control opened it, and that is the only
    ''' way a shared item handler can tell them apart.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TmsItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TmsItem11 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ContextMenuStrip2 comes with eleven TsmItem fields, matching the eleven TmsItem fields above
    ''' in count. The two prefixes differ only in letter order, so a search for one prefix does not
    ''' find the other set.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TsmItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DropDownHistoType As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC61 As RenlevoControls.LabelNC
    Friend WithEvents CheckHistoFill As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckHistoFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    Friend WithEvents BtnHistoFrame As RenlevoControls.SplitButton
    Friend WithEvents PanelNC113 As RenlevoControls.PanelNC
    Friend WithEvents BtnHistoFill As RenlevoControls.SplitButton
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents SpinHistoFillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents BtnDtraceFill As RenlevoControls.SplitButton
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents SpinDTraceTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckDTraceFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents BtnDTraceLine As RenlevoControls.SplitButton
    Friend WithEvents CheckDTraceLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC29 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC55 As RenlevoControls.PanelNC
    Friend WithEvents BtnNormalFill As RenlevoControls.SplitButton
    Friend WithEvents LabelNC50 As RenlevoControls.LabelNC
    Friend WithEvents SpinNormalTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckNormalFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents BtnNormalLine As RenlevoControls.SplitButton
    Friend WithEvents CheckNormalLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents BtnFreqPolyFill As RenlevoControls.SplitButton
    Friend WithEvents LabelNC24 As RenlevoControls.LabelNC
    Friend WithEvents SpinFreqPolyTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckFreqPolyFill As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC41 As RenlevoControls.PanelNC
    Friend WithEvents BtnFreqPolyLine As RenlevoControls.SplitButton
    Friend WithEvents CheckFreqPolyLine As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC73 As RenlevoControls.PanelNC
    Friend WithEvents BtnMeanLine As RenlevoControls.SplitButton
    Friend WithEvents CheckMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinNormalNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC51 As RenlevoControls.LabelNC
    Friend WithEvents SpinDTraceNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC53 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC57 As RenlevoControls.LabelNC
    Friend WithEvents SpinDTracePcntData As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckInteriorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents SpinMaxUniques As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC57 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC55 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC59 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxBinNumMin As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxBinNumMax As RenlevoControls.TextBoxNC
    Friend WithEvents DropDownBinIntervalType As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBinCount As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBinInterval As RenlevoControls.ComboBoxNC
    Friend WithEvents RadioBinAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioBinInterval As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioBinCount As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC59 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC62 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxBinIntMin As RenlevoControls.TextBoxNC
    Friend WithEvents CheckCumulativeScale As RenlevoControls.CheckBoxNC
    Friend WithEvents BtnDetach As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC63 As RenlevoControls.LabelNC
    Friend WithEvents DropDownShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC98 As RenlevoControls.PanelNC
    ''' <summary>
    ''' MenuStrip1 holds standard ToolStripMenuItem fields. A Click handler on MenuFileOK or
    ''' MenuFileCancel does not run when BtnOK or BtnCancel is clicked, or the other way round,
    ''' unless both events are listed in the same Handles clause or wired with AddHandler.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFileOK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelHelp As RenlevoControls.PanelNC
    Friend WithEvents BtnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' RichTextBoxNotes is a standard RichTextBox. Its Text property returns plain text with all
    ''' formatting dropped, while Rtf carries the formatting, so storing and restoring the notes
    ''' through Text loses any styling.
    ''' </summary>
    Friend WithEvents RichTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents HeadingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents BtnTopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents BtnBottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents BtnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents BtnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents MenuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckCancelInteractive As RenlevoControls.CheckBoxNC

    ''' <summary>
    ''' _intSetting1, like each Integer field in this class, starts at 0. The declaration sets no
    ''' range, so 0 is what any reader sees until a value is stored.
    ''' </summary>
    Private _intSetting1 As Integer
    ''' <summary>
    ''' _labelTexts and _buttonTexts are declared without bounds, so each is Nothing until an array
    ''' is assigned or created with ReDim. Indexing either one or reading its Length before then
    ''' throws NullReferenceException. A ReDim without Preserve discards earlier contents and leaves
    ''' Nothing in every String slot.
    ''' </summary>
    Private _labelTexts() As String
    Private _buttonTexts() As String
    Private _intSetting2 As Integer
    Private _ghostAction As Integer

    ''' <summary>
    ''' PlotMode and the fields after it are Friend, so any code in the assembly can read or
    ''' overwrite them directly. The declarations enforce no range and no consistency between
    ''' related fields.
    ''' </summary>
    Friend PlotMode As Integer
    Friend _intSetting6 As Integer
    ''' <summary>
    ''' _axisParmsFirst and _axisParmsSecond are two independent fields of the same AxisParmsType.
    ''' Nothing in the types distinguishes them, so passing one where the other is meant compiles
    ''' and runs without any error.
    ''' </summary>
    Friend _axisParmsFirst As Reporting.LegendStructures.AxisParmsType
    Friend _axisParmsSecond As Reporting.LegendStructures.AxisParmsType

    ''' <summary>
    ''' Each of these LegendStructures fields starts at its type's default: Nothing for a class
    ''' type, or a value with every member at its own default for a structure. Members have to be
    ''' set before the values are relied on.
    ''' </summary>
    Friend _symbolStructure As Reporting.LegendStructures.SymbolStructure
    Friend _textLineStructure As Reporting.LegendStructures.TextLineStructure
    Friend _tickmarkStructure As Reporting.LegendStructures.TickmarkStructure
    Friend _fillStructure As Reporting.LegendStructures.FillStructure
    Friend _lineGroupsStructure As Reporting.LegendStructures.LineGroupsStructure
    Friend _lineAddEndsType As Reporting.LegendStructures.LineAddEndsType
    Friend _barType As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' The four bin skip fields form two count-and-type pairs, one named Bnd and one named Mid.
    ''' Each is a plain Integer starting at 0, and no link is enforced between a count and its type,
    ''' so code that changes one field of a pair has to keep the other consistent.
    ''' </summary>
    Friend _binBndSkipCount As Integer
    Friend _binBndSkipType As Integer
    Friend _binMidSkipCount As Integer
    Friend _binMidSkipType As Integer
    ''' <summary>
    ''' _doubleSetting1 starts at 0.0. In Double arithmetic, dividing by zero gives Infinity or NaN
    ''' instead of an exception, so if this field is ever used as a divisor, an unset value passes
    ''' silently into later results.
    ''' </summary>
    Friend _doubleSetting1 As Double
    ''' <summary>
    ''' _ghostLinePart is Friend, while _ghostAction above is Private. Code elsewhere in the
    ''' assembly can change this field but not that one.
    ''' </summary>
    Friend _ghostLinePart As Integer
    Friend _borderBoxPlotType As Reporting.LegendStructures.BorderBoxPlotType
    Friend _borderDotPlotType As Reporting.LegendStructures.BorderDotPlotType
    Friend _metaType As Reporting.LegendStructures.MetaType
    Friend _numberFormatStructure As Reporting.LegendStructures.NumberFormatStructure
    Friend _boolSetting1 As Boolean
    ''' <summary>
    ''' Among the Friend fields from PlotMode down, ScatterPlot and PlotMode are the only two names
    ''' without a leading underscore, so searches that rely on the underscore prefix will miss them.
    ''' </summary>
    Friend ScatterPlot As Reporting.LegendStructures.ScatterPlotInType

    ''' <summary>
    ''' The fields from here on are Private again, so only code inside HistogramFrm can change them.
    ''' </summary>
    Private _intSetting12 As Integer
    ''' <summary>
    ''' The four _hasAxis fields are Integers, not Booleans, so they can hold any Integer value.
    ''' Where Option Strict allows the implicit conversion, a test such as If _hasAxis01Major Then
    ''' treats every nonzero value as True. A truth test and a comparison against a particular
    ''' number can therefore give different results.
    ''' </summary>
    Private _hasAxis23Major As Integer
    Private _hasAxis01Major As Integer
    Private _hasAxis23Minor As Integer
    Private _hasAxis01Minor As Integer
    Private _histogram As Reporting.HistogramAxis.HistogramType
    ''' <summary>
    ''' _stringSetting1 starts as Nothing, so calling a String instance method on it before
    ''' assignment throws NullReferenceException. VB's = operator and Len treat Nothing like a
    ''' zero-length string and do not throw.
    ''' </summary>
    Private _stringSetting1 As String
    ''' <summary>
    ''' The control arrays are Nothing until created. Once created, their elements stay Nothing
    ''' until filled, and they can only be filled after the controls they refer to exist. A loop
    ''' over an array must therefore run after the array has been both created and populated.
    ''' </summary>
    Private _comboBoxArray1() As RenlevoControls.ComboBoxNC
    Private _comboBoxArray2() As RenlevoControls.ComboBoxNC
    Private _spinBoxArray1() As RenlevoControls.SpinBoxNC
    Private _labelArray1() As RenlevoControls.LabelNC
    ''' <summary>
    ''' The element type is System.Windows.Forms.Button, so this array accepts any control derived
    ''' from Button. That is a broader type than the RenlevoControls types used by the other
    ''' control arrays.
    ''' </summary>
    Private _buttonArray1() As System.Windows.Forms.Button
    Private _intSetting22 As Integer
    ''' <summary>
    ''' _intArray2 and _vLabIndexes are Integer arrays and are Nothing until created. A ReDim
    ''' without Preserve sets every element to 0, which is also a valid first index, so an unfilled
    ''' slot silently points at the first item instead of failing.
    ''' </summary>
    Private _intArray2() As Integer
    Private _vLabIndexes() As Integer
    ''' <summary>
    ''' _savedSplitterDistance and _defaultSplitterDistance both start at 0. If either is assigned
    ''' to a SplitContainer's SplitterDistance, the value must lie between Panel1MinSize and the
    ''' container's width or height less Panel2MinSize, or the assignment throws. With Panel1MinSize
    ''' at its default of 25, an unset 0 falls outside that range.
    ''' </summary>
    Private _savedSplitterDistance As Integer
    Private _defaultSplitterDistance As Integer

End Class
End Namespace
