' Holds the fields of a Windows Form: 101 split buttons and 102 transparency spin boxes, five tab
' pages of numbered panels and labels, a notes box, three radio buttons, four action buttons and
' File menu items. Beside the controls sit two fill-group structures, a fill-format structure, a
' fill-groups copy, selected fill, style and page indices, source and output paths, a source type,
' a form type and four flags. No declaration has an initializer, so reference-type fields start as
' Nothing, numbers at 0 and Booleans False until assigned. Imports RenlevoControls lets that
' namespace's types be named without its prefix.
Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FillFormatFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control here is declared WithEvents so Handles clauses can bind to it. Assigning a new
    ''' instance to one of these fields moves those handlers to the new control, and assigning
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As PanelFormBack
    ''' <summary>
    ''' These fields are Friend, not Private, so code anywhere in the same assembly can read them or
    ''' put a different control in them, not only code inside this form.
    ''' </summary>
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    ''' <summary>
    ''' The fill buttons run from Btn_Fill0 to Btn_Fill100, one field each, and are not declared in
    ''' numeric order. The number in the name identifies a button, not its place in this list.
    ''' Renaming one breaks any Handles clause that names it.
    ''' </summary>
    Friend WithEvents Btn_Fill0 As SplitButton
    Friend WithEvents Btn_Fill1 As SplitButton
    ''' <summary>
    ''' After Btn_Fill0 and Btn_Fill1 the order mixes low and high numbers, such as 17, 6, 12, 100,
    ''' 11 and 99, so finding a given button means scanning the whole run.
    ''' </summary>
    Friend WithEvents Btn_Fill17 As SplitButton
    Friend WithEvents Btn_Fill6 As SplitButton
    Friend WithEvents Btn_Fill12 As SplitButton
    Friend WithEvents Btn_Fill100 As SplitButton
    Friend WithEvents Btn_Fill11 As SplitButton
    Friend WithEvents Btn_Fill99 As SplitButton
    Friend WithEvents Btn_Fill7 As SplitButton
    Friend WithEvents Btn_Fill98 As SplitButton
    Friend WithEvents Btn_Fill18 As SplitButton
    Friend WithEvents Btn_Fill97 As SplitButton
    Friend WithEvents Btn_Fill16 As SplitButton
    Friend WithEvents Btn_Fill5 As SplitButton
    Friend WithEvents Btn_Fill2 As SplitButton
    Friend WithEvents Btn_Fill13 As SplitButton
    Friend WithEvents Btn_Fill10 As SplitButton
    Friend WithEvents Btn_Fill8 As SplitButton
    Friend WithEvents Btn_Fill19 As SplitButton
    Friend WithEvents Btn_Fill90 As SplitButton
    Friend WithEvents Btn_Fill96 As SplitButton
    Friend WithEvents Btn_Fill15 As SplitButton
    Friend WithEvents Btn_Fill91 As SplitButton
    Friend WithEvents Btn_Fill20 As SplitButton
    Friend WithEvents Btn_Fill95 As SplitButton
    Friend WithEvents Btn_Fill4 As SplitButton
    Friend WithEvents Btn_Fill89 As SplitButton
    Friend WithEvents Btn_Fill3 As SplitButton
    Friend WithEvents Btn_Fill92 As SplitButton
    Friend WithEvents Btn_Fill14 As SplitButton
    Friend WithEvents Btn_Fill94 As SplitButton
    Friend WithEvents Btn_Fill93 As SplitButton
    Friend WithEvents Btn_Fill9 As SplitButton
    Friend WithEvents Btn_Fill88 As SplitButton
    Friend WithEvents Btn_Fill87 As SplitButton
    Friend WithEvents Btn_Fill86 As SplitButton
    Friend WithEvents Btn_Fill85 As SplitButton
    Friend WithEvents Btn_Fill78 As SplitButton
    Friend WithEvents Btn_Fill25 As SplitButton
    Friend WithEvents Btn_Fill84 As SplitButton
    Friend WithEvents Btn_Fill26 As SplitButton
    Friend WithEvents Btn_Fill79 As SplitButton
    Friend WithEvents Btn_Fill24 As SplitButton
    Friend WithEvents Btn_Fill83 As SplitButton
    Friend WithEvents Btn_Fill21 As SplitButton
    Friend WithEvents Btn_Fill77 As SplitButton
    Friend WithEvents Btn_Fill27 As SplitButton
    Friend WithEvents Btn_Fill80 As SplitButton
    Friend WithEvents Btn_Fill23 As SplitButton
    Friend WithEvents Btn_Fill82 As SplitButton
    Friend WithEvents Btn_Fill28 As SplitButton
    Friend WithEvents Btn_Fill81 As SplitButton
    Friend WithEvents Btn_Fill22 As SplitButton
    Friend WithEvents Btn_Fill76 As SplitButton
    Friend WithEvents Btn_Fill75 As SplitButton
    Friend WithEvents Btn_Fill74 As SplitButton
    Friend WithEvents Btn_Fill73 As SplitButton
    Friend WithEvents Btn_Fill70 As SplitButton
    Friend WithEvents Btn_Fill33 As SplitButton
    Friend WithEvents Btn_Fill34 As SplitButton
    Friend WithEvents Btn_Fill71 As SplitButton
    Friend WithEvents Btn_Fill32 As SplitButton
    Friend WithEvents Btn_Fill29 As SplitButton
    Friend WithEvents Btn_Fill69 As SplitButton
    Friend WithEvents Btn_Fill35 As SplitButton
    Friend WithEvents Btn_Fill72 As SplitButton
    Friend WithEvents Btn_Fill31 As SplitButton
    Friend WithEvents Btn_Fill36 As SplitButton
    Friend WithEvents Btn_Fill30 As SplitButton
    Friend WithEvents Btn_Fill62 As SplitButton
    Friend WithEvents Btn_Fill37 As SplitButton
    Friend WithEvents Btn_Fill68 As SplitButton
    Friend WithEvents Btn_Fill41 As SplitButton
    Friend WithEvents Btn_Fill63 As SplitButton
    Friend WithEvents Btn_Fill42 As SplitButton
    Friend WithEvents Btn_Fill67 As SplitButton
    Friend WithEvents Btn_Fill40 As SplitButton
    Friend WithEvents Btn_Fill61 As SplitButton
    Friend WithEvents Btn_Fill43 As SplitButton
    Friend WithEvents Btn_Fill64 As SplitButton
    Friend WithEvents Btn_Fill39 As SplitButton
    Friend WithEvents Btn_Fill66 As SplitButton
    Friend WithEvents Btn_Fill44 As SplitButton
    Friend WithEvents Btn_Fill65 As SplitButton
    Friend WithEvents Btn_Fill38 As SplitButton
    Friend WithEvents Btn_Fill54 As SplitButton
    Friend WithEvents Btn_Fill49 As SplitButton
    Friend WithEvents Btn_Fill60 As SplitButton
    Friend WithEvents Btn_Fill50 As SplitButton
    Friend WithEvents Btn_Fill55 As SplitButton
    Friend WithEvents Btn_Fill48 As SplitButton
    Friend WithEvents Btn_Fill59 As SplitButton
    Friend WithEvents Btn_Fill45 As SplitButton
    Friend WithEvents Btn_Fill53 As SplitButton
    Friend WithEvents Btn_Fill51 As SplitButton
    Friend WithEvents Btn_Fill56 As SplitButton
    Friend WithEvents Btn_Fill47 As SplitButton
    Friend WithEvents Btn_Fill58 As SplitButton
    Friend WithEvents Btn_Fill52 As SplitButton
    Friend WithEvents Btn_Fill57 As SplitButton
    ''' <summary>
    ''' Btn_Fill46 ends the run. From Btn_Fill0 to here there are 101 fields, and checking them one
    ''' by one shows each number from 0 to 100 appears exactly once, with no gaps and no repeats.
    ''' </summary>
    Friend WithEvents Btn_Fill46 As SplitButton
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly. It cannot fire while that thread is busy.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents HeadingUnderline1 As HeadingUnderline
    ''' <summary>
    ''' The five TabPage fields are standard System.Windows.Forms.TabPage objects declared among the
    ''' panels. Where a field sits in this list has no effect at run time, so it does not place its
    ''' page among the tabs.
    ''' </summary>
    Friend WithEvents TabControlNC1 As TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC2 As PanelNC
    Friend WithEvents PanelNC3 As PanelNC
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC4 As PanelNC
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC5 As PanelNC
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC6 As PanelNC
    Friend WithEvents PanelNC7 As PanelNC
    Friend WithEvents Panel_SingleFillFormat As PanelNC
    Friend WithEvents Panel_MultipleFillFormat As PanelNC
    Friend WithEvents HeadingUnderline3 As HeadingUnderline
    Friend WithEvents PanelNC10 As PanelNC
    ''' <summary>
    ''' A SplitContainer always has exactly two panels, Panel1 and Panel2, which cannot be removed.
    ''' Child controls go into those panels, not into the container itself.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
    Friend WithEvents PanelNC17 As PanelNC
    ''' <summary>
    ''' On a RichTextBox, Text returns plain text with the formatting dropped, while Rtf returns the
    ''' formatted content. Code that saves or restores the notes must use one of them consistently.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' From here to PanelNC156 the fields alternate a panel and a label, and the numbers in their
    ''' names do not run in step: Panel_001 sits beside Label7, and PanelNC15 beside Label11. A
    ''' panel's label cannot be found from the panel's number.
    ''' </summary>
    Friend WithEvents Panel_001 As PanelNC
    Friend WithEvents Label7 As LabelNC
    Friend WithEvents PanelNC15 As PanelNC
    Friend WithEvents Label11 As LabelNC
    Friend WithEvents PanelNC13 As PanelNC
    Friend WithEvents Label10 As LabelNC
    Friend WithEvents PanelNC11 As PanelNC
    Friend WithEvents Label9 As LabelNC
    Friend WithEvents PanelNC20 As PanelNC
    Friend WithEvents Label13 As LabelNC
    Friend WithEvents PanelNC22 As PanelNC
    Friend WithEvents Label14 As LabelNC
    Friend WithEvents PanelNC24 As PanelNC
    Friend WithEvents Label15 As LabelNC
    Friend WithEvents PanelNC26 As PanelNC
    Friend WithEvents Label16 As LabelNC
    Friend WithEvents PanelNC28 As PanelNC
    Friend WithEvents Label17 As LabelNC
    Friend WithEvents PanelNC18 As PanelNC
    Friend WithEvents Label12 As LabelNC
    Friend WithEvents PanelNC30 As PanelNC
    Friend WithEvents Label18 As LabelNC
    Friend WithEvents PanelNC32 As PanelNC
    Friend WithEvents Label20 As LabelNC
    Friend WithEvents PanelNC34 As PanelNC
    Friend WithEvents Label21 As LabelNC
    Friend WithEvents PanelNC36 As PanelNC
    Friend WithEvents Label22 As LabelNC
    Friend WithEvents PanelNC38 As PanelNC
    Friend WithEvents Label23 As LabelNC
    Friend WithEvents PanelNC40 As PanelNC
    Friend WithEvents Label24 As LabelNC
    Friend WithEvents PanelNC42 As PanelNC
    Friend WithEvents Label25 As LabelNC
    Friend WithEvents PanelNC44 As PanelNC
    Friend WithEvents Label26 As LabelNC
    Friend WithEvents PanelNC46 As PanelNC
    ''' <summary>
    ''' Label numbers jump here from 26 to 149, and panel numbers from 46 to 104. Among all these
    ''' fields only Label118, further down, falls in either gap.
    ''' </summary>
    Friend WithEvents Label149 As LabelNC
    Friend WithEvents PanelNC104 As PanelNC
    Friend WithEvents Label150 As LabelNC
    Friend WithEvents PanelNC106 As PanelNC
    Friend WithEvents Label151 As LabelNC
    Friend WithEvents PanelNC108 As PanelNC
    Friend WithEvents Label152 As LabelNC
    Friend WithEvents PanelNC110 As PanelNC
    Friend WithEvents Label153 As LabelNC
    Friend WithEvents PanelNC112 As PanelNC
    Friend WithEvents Label154 As LabelNC
    Friend WithEvents PanelNC114 As PanelNC
    Friend WithEvents Label155 As LabelNC
    Friend WithEvents PanelNC116 As PanelNC
    Friend WithEvents Label156 As LabelNC
    Friend WithEvents PanelNC118 As PanelNC
    Friend WithEvents Label157 As LabelNC
    Friend WithEvents PanelNC120 As PanelNC
    Friend WithEvents Label158 As LabelNC
    Friend WithEvents PanelNC122 As PanelNC
    Friend WithEvents Label159 As LabelNC
    Friend WithEvents PanelNC124 As PanelNC
    Friend WithEvents Label160 As LabelNC
    Friend WithEvents PanelNC126 As PanelNC
    Friend WithEvents Label161 As LabelNC
    Friend WithEvents PanelNC128 As PanelNC
    Friend WithEvents Label162 As LabelNC
    Friend WithEvents PanelNC130 As PanelNC
    Friend WithEvents Label163 As LabelNC
    Friend WithEvents PanelNC132 As PanelNC
    Friend WithEvents Label164 As LabelNC
    Friend WithEvents PanelNC134 As PanelNC
    Friend WithEvents Label165 As LabelNC
    Friend WithEvents PanelNC136 As PanelNC
    Friend WithEvents Label166 As LabelNC
    Friend WithEvents PanelNC138 As PanelNC
    Friend WithEvents Label167 As LabelNC
    Friend WithEvents PanelNC140 As PanelNC
    Friend WithEvents Label168 As LabelNC
    Friend WithEvents PanelNC142 As PanelNC
    Friend WithEvents Label169 As LabelNC
    Friend WithEvents PanelNC144 As PanelNC
    Friend WithEvents Label170 As LabelNC
    Friend WithEvents PanelNC146 As PanelNC
    Friend WithEvents Label171 As LabelNC
    Friend WithEvents PanelNC148 As PanelNC
    Friend WithEvents Label172 As LabelNC
    Friend WithEvents PanelNC150 As PanelNC
    Friend WithEvents Label173 As LabelNC
    Friend WithEvents PanelNC152 As PanelNC
    Friend WithEvents Label174 As LabelNC
    Friend WithEvents PanelNC154 As PanelNC
    Friend WithEvents Label175 As LabelNC
    Friend WithEvents PanelNC156 As PanelNC
    ''' <summary>
    ''' Btn_Cancel and Btn_OK are standard Windows Forms Buttons, unlike Btn_ChangeAll and
    ''' Btn_CopyToDefaults, which are ButtonNC. Members such as DialogResult on these two come from
    ''' System.Windows.Forms.Button.
    ''' </summary>
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label118 As LabelNC
    ''' <summary>
    ''' The transparency spin boxes run from Spin_Trans0 to Spin_Trans100 here, plus Spin_Trans101
    ''' further down. That makes 102 spin boxes against 101 fill buttons, so code pairing them by
    ''' number must not assume the counts match.
    ''' </summary>
    Friend WithEvents Spin_Trans16 As SpinBoxNC
    ''' <summary>
    ''' Counting Spin_Trans16 just above, the spin boxes are declared in five blocks of twenty, 1 to
    ''' 20, 21 to 40, 41 to 60, 61 to 80 and 81 to 100, each shuffled inside. Spin_Trans0 closes the
    ''' run, and Spin_Trans101 appears later among the radio fields.
    ''' </summary>
    Friend WithEvents Spin_Trans2 As SpinBoxNC
    Friend WithEvents Spin_Trans1 As SpinBoxNC
    Friend WithEvents Spin_Trans11 As SpinBoxNC
    Friend WithEvents Spin_Trans3 As SpinBoxNC
    Friend WithEvents Spin_Trans4 As SpinBoxNC
    Friend WithEvents Spin_Trans20 As SpinBoxNC
    Friend WithEvents Spin_Trans10 As SpinBoxNC
    Friend WithEvents Spin_Trans17 As SpinBoxNC
    Friend WithEvents Spin_Trans9 As SpinBoxNC
    Friend WithEvents Spin_Trans8 As SpinBoxNC
    Friend WithEvents Spin_Trans19 As SpinBoxNC
    Friend WithEvents Spin_Trans7 As SpinBoxNC
    Friend WithEvents Spin_Trans18 As SpinBoxNC
    Friend WithEvents Spin_Trans13 As SpinBoxNC
    Friend WithEvents Spin_Trans6 As SpinBoxNC
    Friend WithEvents Spin_Trans15 As SpinBoxNC
    Friend WithEvents Spin_Trans5 As SpinBoxNC
    Friend WithEvents Spin_Trans12 As SpinBoxNC
    Friend WithEvents Spin_Trans14 As SpinBoxNC
    Friend WithEvents Spin_Trans40 As SpinBoxNC
    Friend WithEvents Spin_Trans30 As SpinBoxNC
    Friend WithEvents Spin_Trans29 As SpinBoxNC
    Friend WithEvents Spin_Trans39 As SpinBoxNC
    Friend WithEvents Spin_Trans31 As SpinBoxNC
    Friend WithEvents Spin_Trans28 As SpinBoxNC
    Friend WithEvents Spin_Trans38 As SpinBoxNC
    Friend WithEvents Spin_Trans27 As SpinBoxNC
    Friend WithEvents Spin_Trans37 As SpinBoxNC
    Friend WithEvents Spin_Trans26 As SpinBoxNC
    Friend WithEvents Spin_Trans36 As SpinBoxNC
    Friend WithEvents Spin_Trans35 As SpinBoxNC
    Friend WithEvents Spin_Trans25 As SpinBoxNC
    Friend WithEvents Spin_Trans24 As SpinBoxNC
    Friend WithEvents Spin_Trans34 As SpinBoxNC
    Friend WithEvents Spin_Trans23 As SpinBoxNC
    Friend WithEvents Spin_Trans32 As SpinBoxNC
    Friend WithEvents Spin_Trans22 As SpinBoxNC
    Friend WithEvents Spin_Trans33 As SpinBoxNC
    Friend WithEvents Spin_Trans21 As SpinBoxNC
    Friend WithEvents Spin_Trans60 As SpinBoxNC
    Friend WithEvents Spin_Trans50 As SpinBoxNC
    Friend WithEvents Spin_Trans49 As SpinBoxNC
    Friend WithEvents Spin_Trans59 As SpinBoxNC
    Friend WithEvents Spin_Trans51 As SpinBoxNC
    Friend WithEvents Spin_Trans48 As SpinBoxNC
    Friend WithEvents Spin_Trans58 As SpinBoxNC
    Friend WithEvents Spin_Trans47 As SpinBoxNC
    Friend WithEvents Spin_Trans57 As SpinBoxNC
    Friend WithEvents Spin_Trans46 As SpinBoxNC
    Friend WithEvents Spin_Trans56 As SpinBoxNC
    Friend WithEvents Spin_Trans55 As SpinBoxNC
    Friend WithEvents Spin_Trans45 As SpinBoxNC
    Friend WithEvents Spin_Trans52 As SpinBoxNC
    Friend WithEvents Spin_Trans44 As SpinBoxNC
    Friend WithEvents Spin_Trans54 As SpinBoxNC
    Friend WithEvents Spin_Trans43 As SpinBoxNC
    Friend WithEvents Spin_Trans42 As SpinBoxNC
    Friend WithEvents Spin_Trans41 As SpinBoxNC
    Friend WithEvents Spin_Trans53 As SpinBoxNC
    Friend WithEvents Spin_Trans80 As SpinBoxNC
    Friend WithEvents Spin_Trans70 As SpinBoxNC
    Friend WithEvents Spin_Trans69 As SpinBoxNC
    Friend WithEvents Spin_Trans71 As SpinBoxNC
    Friend WithEvents Spin_Trans79 As SpinBoxNC
    Friend WithEvents Spin_Trans68 As SpinBoxNC
    Friend WithEvents Spin_Trans67 As SpinBoxNC
    Friend WithEvents Spin_Trans78 As SpinBoxNC
    Friend WithEvents Spin_Trans66 As SpinBoxNC
    Friend WithEvents Spin_Trans75 As SpinBoxNC
    Friend WithEvents Spin_Trans65 As SpinBoxNC
    Friend WithEvents Spin_Trans77 As SpinBoxNC
    Friend WithEvents Spin_Trans64 As SpinBoxNC
    Friend WithEvents Spin_Trans74 As SpinBoxNC
    Friend WithEvents Spin_Trans63 As SpinBoxNC
    Friend WithEvents Spin_Trans72 As SpinBoxNC
    Friend WithEvents Spin_Trans62 As SpinBoxNC
    Friend WithEvents Spin_Trans73 As SpinBoxNC
    Friend WithEvents Spin_Trans61 As SpinBoxNC
    Friend WithEvents Spin_Trans76 As SpinBoxNC
    Friend WithEvents Spin_Trans90 As SpinBoxNC
    Friend WithEvents Spin_Trans89 As SpinBoxNC
    Friend WithEvents Spin_Trans91 As SpinBoxNC
    Friend WithEvents Spin_Trans88 As SpinBoxNC
    Friend WithEvents Spin_Trans87 As SpinBoxNC
    Friend WithEvents Spin_Trans86 As SpinBoxNC
    Friend WithEvents Spin_Trans85 As SpinBoxNC
    Friend WithEvents Spin_Trans84 As SpinBoxNC
    Friend WithEvents Spin_Trans83 As SpinBoxNC
    Friend WithEvents Spin_Trans82 As SpinBoxNC
    Friend WithEvents Spin_Trans81 As SpinBoxNC
    Friend WithEvents Spin_Trans100 As SpinBoxNC
    Friend WithEvents Spin_Trans99 As SpinBoxNC
    Friend WithEvents Spin_Trans98 As SpinBoxNC
    Friend WithEvents Spin_Trans95 As SpinBoxNC
    Friend WithEvents Spin_Trans92 As SpinBoxNC
    Friend WithEvents Spin_Trans94 As SpinBoxNC
    Friend WithEvents Spin_Trans97 As SpinBoxNC
    Friend WithEvents Spin_Trans96 As SpinBoxNC
    Friend WithEvents Spin_Trans93 As SpinBoxNC
    ''' <summary>
    ''' Spin_Trans0 is the 101st spin box in this run, so its place in the declarations is no guide
    ''' to its number. Only the number in the name ties it to Btn_Fill0.
    ''' </summary>
    Friend WithEvents Spin_Trans0 As SpinBoxNC
    Friend WithEvents HeadingUnderline2 As HeadingUnderline
    Friend WithEvents Label1 As LabelNC
    Friend WithEvents Radio_MultipleFills As RadioButtonNC
    Friend WithEvents Radio_SingleFill As RadioButtonNC
    Friend WithEvents Btn_ChangeAll As ButtonNC
    Friend WithEvents Radio_SingleStyleWGroupFills As RadioButtonNC
    ''' <summary>
    ''' Radio_SingleStyleWGroupFills and this panel share a suffix. Radio_SingleFill and
    ''' Radio_MultipleFills, however, lack the word Format found in Panel_SingleFillFormat and
    ''' Panel_MultipleFillFormat, so code that matches a radio button to a panel by name must allow
    ''' for that difference.
    ''' </summary>
    Friend WithEvents Panel_SingleStyleWGroupFills As PanelNC
    ''' <summary>
    ''' There is no Btn_Fill101, so this spin box has no fill button with the same number.
    ''' </summary>
    Friend WithEvents Spin_Trans101 As SpinBoxNC
    Friend WithEvents Label2 As LabelNC
    Friend WithEvents HeadingUnderline4 As HeadingUnderline
    Friend WithEvents PanelMenuStrip As PanelNC
    ''' <summary>
    ''' Menu items and the separator are ToolStripItems, not Controls. A walk over any Controls
    ''' collection, such as the form's or PanelMenuStrip's, never reaches them.
    ''' </summary>
    Friend WithEvents Menu_File As ToolStripMenuItem
    Friend WithEvents Menu_ResetDefault As ToolStripMenuItem
    Friend WithEvents Menu_LoadFillsFile As ToolStripMenuItem
    Friend WithEvents Menu_SaveAsFile As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Btn_CopyToDefaults As ButtonNC
    Friend WithEvents Menu_LoadFactory As ToolStripMenuItem

    ''' <summary>
    ''' Both names share the one As clause, so changing the type here changes both fields.
    ''' </summary>
    Friend FillGroups, _editedFillGroups As Reporting.LegendStructures.FillGroupsStructure
    ''' <summary>
    ''' This starts at 0 until assigned.
    ''' </summary>
    Friend _selectedFillIndex As Integer

    ''' <summary>
    ''' Until assigned, each of these fields holds its type's default value. That is Nothing if the
    ''' type is a class, or every member at its own default if it is a structure.
    ''' </summary>
    Friend _fillFormat As Reporting.LegendStructures.FillFormatStructure
    Friend _fillGroupsCopy As Reporting.LegendStructures.FillGroupsStructure

    ''' <summary>
    ''' These strings start as Nothing, not as an empty string. In Visual Basic, comparing with = ""
    ''' is True for Nothing, but calling a member such as Length on Nothing throws.
    ''' </summary>
    Friend _sourcePath As String
    Friend _outputPath As String

    ''' <summary>
    ''' An enum field starts at underlying value 0 until assigned, whether or not 0 is a named
    ''' member.
    ''' </summary>
    Friend _sourceType As Enums._SourceType

    ''' <summary>
    ''' The form-type enum fields start at 0, and the flags below start False, until set.
    ''' </summary>
    Friend _formType As Enums._FormType
    ''' <summary>
    ''' _isSaved, IsBulkMode and _isReadOnly are Friend, so code elsewhere in the assembly can set
    ''' them on an instance before the form is shown. _isLoaded, declared at the end, is Private to
    ''' the form.
    ''' </summary>
    Friend _isSaved As Boolean
    Friend IsBulkMode As Boolean
    Friend _isReadOnly As Boolean


    ''' <summary>
    ''' Dim at class level declares Private fields. All three indices start at 0.
    ''' </summary>
    Dim _selectedStyleIndex As Integer
    ''' <summary>
    ''' Unlike the Friend _selectedFillIndex, _selectedStyleIndex and _selectedPageIndex can be read
    ''' or changed only by code inside FillFormatFrm.
    ''' </summary>
    Dim _selectedPageIndex As Integer

    ''' <summary>
    ''' These arrays are Nothing until assigned, so indexing either one before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _fillButtons() As SplitButton
    ''' <summary>
    ''' A Visual Basic array bound is the last index, not the count. New SplitButton(100) {} gives
    ''' 101 slots, 0 to 100, which matches Btn_Fill0 to Btn_Fill100. Spin boxes 0 to 101 would need
    ''' bound 101, giving 102 slots.
    ''' </summary>
    Private _spinBoxes() As SpinBoxNC

    ''' <summary>
    ''' This flag is Private and starts False.
    ''' </summary>
    Private _isLoaded As Boolean

End Class
End Namespace
