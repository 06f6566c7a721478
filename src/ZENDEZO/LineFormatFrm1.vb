' Declares the fields behind a Windows Forms dialog: custom and standard panels, OK and Cancel
' buttons, a timer, a heading underline, a tab control with three pages, many SplitButton controls
' with Label controls among them, and Friend fields for line-group, line-end and fill-group
' settings, title text, mode flags and splitter distances. The class is Partial and NotInheritable
' and inherits Form. The DesignerGenerated attribute marks it for the Windows Forms Designer, so
' the control fields are normally created and laid out by designer code rather than by hand. The
' settings fields hold no logic, and nothing in these declarations fixes when callers must assign
' them.
Imports RenlevoControls.Const1
Imports RenlevoControls.Functions
Imports Reporting.LegendStructures
Imports Reporting.LegendStructures.Globals
Imports Reporting.LegendStructures.LineGroups_VB
Imports system.IO

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents fields compile to read-write properties. Assigning a new control to one
    ''' detaches its Handles-clause handlers from the old control and attaches them to the new one.
    ''' Renaming one breaks every Handles clause that names it.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' PanelBlueBorder1, like PanelFormBack1, comes from RenlevoControls rather than
    ''' System.Windows.Forms, so its drawing and docking behaviour is whatever that library defines
    ''' and cannot be assumed from the standard Panel.
    ''' </summary>
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    ''' <summary>
    ''' Panel1 is the only plain System.Windows.Forms.Panel among these fields; the other panels use
    ''' RenlevoControls types, so code that casts controls or searches them by type must allow for
    ''' both kinds.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A standard Button closes a modal form on its own only when its DialogResult is set or a
    ''' Click handler closes the form, and these declarations set neither, so neither button closes
    ''' the form merely by being declared.
    ''' </summary>
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Pressing Enter clicks Btn_OK only if the form's AcceptButton is set to it; declaring the
    ''' field does not do that, and Escape reaches Btn_Cancel only through CancelButton in the same
    ''' way.
    ''' </summary>
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    ''' <summary>
    ''' The Btn_Line fields are declared out of numeric order. Declaration order has no effect on
    ''' layout or tab order, so reordering these lines is harmless; their names are what matter to
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents Btn_Line0 As RenlevoControls.SplitButton
    ''' <summary>
    ''' Every field from Btn_Line0 through Btn_Line100 is declared, each number exactly once, 101
    ''' SplitButton fields in all, so an index from 0 to 100 matches exactly one field and an index
    ''' of 101 or below 0 matches none.
    ''' </summary>
    Friend WithEvents Btn_Line1 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line17 As RenlevoControls.SplitButton
    ''' <summary>
    ''' Label numbers have gaps, for example there is no Label42, Label43, Label47 or Label104, so a
    ''' loop that builds label names from consecutive numbers will miss fields or come up empty.
    ''' </summary>
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line6 As RenlevoControls.SplitButton
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line12 As RenlevoControls.SplitButton
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    ''' <summary>
    ''' Btn_Line100 is the highest numbered SplitButton, so an array meant to hold one button per
    ''' number, such as SplitButtons, needs an upper bound of 100, which in Visual Basic declares
    ''' 101 elements, indexes 0 through 100.
    ''' </summary>
    Friend WithEvents Btn_Line100 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line11 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line99 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line7 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line98 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line18 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line97 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line16 As RenlevoControls.SplitButton
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line5 As RenlevoControls.SplitButton
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line2 As RenlevoControls.SplitButton
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line13 As RenlevoControls.SplitButton
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line10 As RenlevoControls.SplitButton
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line8 As RenlevoControls.SplitButton
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line19 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line90 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line96 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line15 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line91 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line20 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line95 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line4 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line89 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line3 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line92 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line14 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line94 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line93 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line9 As RenlevoControls.SplitButton
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line88 As RenlevoControls.SplitButton
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line87 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line86 As RenlevoControls.SplitButton
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line85 As RenlevoControls.SplitButton
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line78 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line25 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line84 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line26 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line79 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line24 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line83 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line21 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line77 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line27 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line80 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line23 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line82 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line28 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line81 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line22 As RenlevoControls.SplitButton
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line76 As RenlevoControls.SplitButton
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line75 As RenlevoControls.SplitButton
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line74 As RenlevoControls.SplitButton
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line73 As RenlevoControls.SplitButton
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line70 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line33 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line34 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line71 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line32 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line29 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line69 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line35 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line72 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line31 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line36 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line30 As RenlevoControls.SplitButton
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line62 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line37 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line68 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line41 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line63 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line42 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line67 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line40 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line61 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line43 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line64 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line39 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line66 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line44 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line65 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line38 As RenlevoControls.SplitButton
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Btn_Line54 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line49 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line60 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line50 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line55 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line48 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line59 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line45 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line53 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line51 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line56 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line47 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line58 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line52 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line57 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Line46 As RenlevoControls.SplitButton
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    ''' <summary>
    ''' Timer1 uses the bare name Timer, so its type depends on the imports in effect; a
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, while a System.Timers.Timer raises
    ''' Elapsed on a pool thread unless SynchronizingObject is set, which matters for any handler
    ''' that touches controls.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    ''' <summary>
    ''' Like the other RenlevoControls fields, this one is typed to that library's class, so
    ''' changing it to a standard control changes the field's type and breaks any Handles clause
    ''' that names an event the new type lacks.
    ''' </summary>
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' TabControlNC1 is a RenlevoControls type rather than the standard TabControl, while TabPage1
    ''' to TabPage3 are standard TabPage objects, so page-level code can rely on the usual TabPage
    ''' members but not on TabControl behaviour.
    ''' </summary>
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    ''' <summary>
    ''' The PanelNC fields start at PanelNC2 with no PanelNC1 among these declarations, and nothing
    ''' here ties a given panel to a given TabPage, so check the control setup before assuming
    ''' PanelNC2 sits on TabPage1.
    ''' </summary>
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC

#Region " INTERNAL VARIABLES -- Used to define which lines should be drawn, etc. to implement the form."

    ''' <summary>
    ''' LineGroups, LineAddEnds and FillGroups are plain Friend fields, not properties, so callers
    ''' can replace them at any time with no check or notification from the form.
    ''' </summary>
    Friend LineGroups As LineGroupsStructure
    ''' <summary>
    ''' If LineAddEndsType is a class, this field is Nothing until assigned and any member access
    ''' before then throws NullReferenceException; if it is a structure, it starts with each member
    ''' at its default value.
    ''' </summary>
    Friend LineAddEnds As LineAddEndsType
    ''' <summary>
    ''' FillGroups follows the same rule, with no initializer given here: a class-typed field starts
    ''' as Nothing and a structure-typed one starts with every member at its default value.
    ''' </summary>
    Friend FillGroups As FillGroupsStructure
    ''' <summary>
    ''' This shares its type with LineGroups. Whether assigning one to the other copies the data or
    ''' shares one object depends on whether LineGroupsStructure is a structure or a class, so check
    ''' that before relying on this to keep the starting settings.
    ''' </summary>
    Friend InitialLineGroups As LineGroupsStructure

    ''' <summary>
    ''' Both strings are Nothing until assigned, so code that builds titles or button text from them
    ''' must allow for that.
    ''' </summary>
    Friend BaseTitle As String
    ''' <summary>
    ''' Concatenating a Nothing String with &amp; treats it as empty, so BaseTitle &amp;
    ''' ButtonSuffix with ButtonSuffix unset gives just BaseTitle; calling a String member such as
    ''' Trim or Length on an unset field throws instead.
    ''' </summary>
    Friend ButtonSuffix As String

    ''' <summary>
    ''' An enum field starts at its zero-valued member until assigned, so an unset SourceType or
    ''' FormType reads as that member rather than failing.
    ''' </summary>
    Friend SourceType As Enums._SourceType
    ''' <summary>
    ''' An enum field accepts any value of its underlying type, including ones no member names, so a
    ''' Select Case over FormType or SourceType reaches Case Else, or matches nothing, for such
    ''' values.
    ''' </summary>
    Friend FormType As Enums._FormType
    ''' <summary>
    ''' All three flags start False until assigned.
    ''' </summary>
    Friend AllowEditOnly As Boolean
    ''' <summary>
    ''' Because False is also the starting value, an unset flag and one a caller deliberately set to
    ''' False look the same, so code cannot tell whether a mode was chosen or never touched.
    ''' </summary>
    Friend UseAlternateMode As Boolean
    Friend IsSimpleMode As Boolean

#End Region

#Region "PRIVATE VARIABLES"
    ''' <summary>
    ''' Both splitter fields start at 0 and are independent of SplitContainer1, so they only track
    ''' the splitter when code copies its value into them.
    ''' </summary>
    Private SavedSplitterDistance As Integer
    ''' <summary>
    ''' Until code stores values, both fields are 0 and compare equal, so a test of
    ''' SavedSplitterDistance against InitialSplitterDistance cannot tell an unchanged splitter from
    ''' one never recorded; a stored distance of 0 is likewise indistinguishable from no value.
    ''' </summary>
    Private InitialSplitterDistance As Integer

    ''' <summary>
    ''' Declared without bounds, so this is Nothing until an array is assigned. Indexing it, or
    ''' running For Each over it, before then throws NullReferenceException.
    ''' </summary>
    Private SplitButtons() As RenlevoControls.SplitButton

#End Region

End Class
End Namespace
