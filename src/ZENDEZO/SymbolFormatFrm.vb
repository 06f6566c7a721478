' Declares the state of a Windows Forms dialog built on Form: the controls it shows, held in
' Friend WithEvents fields, and the fields that hold symbol, fill and line group structures,
' indices, file names, source and form kinds, and change flags. The controls include many
' RenlevoControls.SplitButton fields named Btn_Sym plus a number, three radio buttons each named
' like one of three PanelNC panels, two spin boxes for a minimum and a maximum percent size, OK
' and Cancel buttons, and file menu items. Nothing in these declarations assigns a field, so each
' one starts at its type's default value until other code sets it. Option Explicit On requires
' every variable to be declared.
Option Explicit On

Imports Reporting.LegendStructures

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a method subscribe to a control's events with a Handles clause. Assigning a
    ''' new control to one of these fields moves those handlers off the old instance and onto the
    ''' new one, so replacing a control at run time keeps its handlers attached.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    ''' <summary>
    ''' Declaration order does not follow the number in the name; for example, Btn_Sym17 comes right
    ''' after Btn_Sym1 and Btn_Sym100 comes before Btn_Sym11. Code that needs these buttons by
    ''' number must not rely on field or declaration order.
    ''' </summary>
    Friend WithEvents Btn_Sym0 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym1 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym17 As RenlevoControls.SplitButton
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym6 As RenlevoControls.SplitButton
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym12 As RenlevoControls.SplitButton
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym100 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym11 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym99 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym7 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym98 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym18 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym97 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym16 As RenlevoControls.SplitButton
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym5 As RenlevoControls.SplitButton
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym2 As RenlevoControls.SplitButton
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym13 As RenlevoControls.SplitButton
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym10 As RenlevoControls.SplitButton
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym8 As RenlevoControls.SplitButton
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym19 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym90 As RenlevoControls.SplitButton
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Btn_Sym96 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym15 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym91 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym20 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym95 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym4 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym89 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym3 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym92 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym14 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym94 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym93 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym9 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym88 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym87 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym86 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym85 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym78 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym25 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym84 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym26 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym79 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym24 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym83 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym21 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym77 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym27 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym80 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym23 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym82 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym28 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym81 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym22 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym76 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym75 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym74 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym73 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym70 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym33 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym34 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym71 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym32 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym29 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym69 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym35 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym72 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym31 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym36 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym30 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym62 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym37 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym68 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym41 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym63 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym42 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym67 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym40 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym61 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym43 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym64 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym39 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym66 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym44 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym65 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym38 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym54 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym49 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym60 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym50 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym55 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym48 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym59 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym45 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym53 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym51 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym56 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym47 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym58 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym52 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym57 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Sym46 As RenlevoControls.SplitButton
    Friend WithEvents Panel_MultipleSymbolFormat As RenlevoControls.PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel_SingleSymbolFormat As RenlevoControls.PanelNC
    ''' <summary>
    ''' The three radio buttons are named after the three PanelNC fields: Radio_MultipleSymbols
    ''' matches Panel_MultipleSymbolFormat, Radio_SingleSymbol matches Panel_SingleSymbolFormat, and
    ''' Radio_SingleStyleWGroupFills matches Panel_SingleStyleWGroupFills.
    ''' </summary>
    Friend WithEvents Radio_MultipleSymbols As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SingleSymbol As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SingleStyleWGroupFills As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_SingleStyleWGroupFills As RenlevoControls.PanelNC
    Friend WithEvents Btn_Sym101 As RenlevoControls.SplitButton
    Friend WithEvents Btn_ChangeAll As RenlevoControls.ButtonNC
    Friend WithEvents Panel_SymbolSize As RenlevoControls.PanelNC
    ''' <summary>
    ''' Both spin boxes are separate controls, and nothing in these declarations ties one to the
    ''' other, so any rule keeping the minimum at or below the maximum has to be enforced where
    ''' their values are read or changed.
    ''' </summary>
    Friend WithEvents Spin_MaxPctSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_MinPctSize As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Each ToolStripMenuItem raises Click, and because the fields are WithEvents, a handler with a
    ''' Handles clause responds to it.
    ''' </summary>
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_LoadFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_SaveFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ResetSymbolsDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_LoadSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_SaveSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_CopyToDefaults As RenlevoControls.ButtonNC
    Friend WithEvents Menu_LoadFactory As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' SymbolGroups and _symbolGroupsCopy share one type. SymbolGroups is the only field in this
    ''' block without the leading underscore the others use, so searches for underscore-prefixed
    ''' state will miss it.
    ''' </summary>
    Friend SymbolGroups As SymbolGroupsStructure
    Friend _fillGroups As FillGroupsStructure
    ''' <summary>
    ''' An Integer field defaults to 0, so before assignment _selectedIndex already looks like a
    ''' valid first index. Code that reads it must not treat 0 as proof that a selection was made.
    ''' </summary>
    Friend _selectedIndex As Integer
    ''' <summary>
    ''' A reference-type field starts as Nothing, while a value-type field starts with all its
    ''' members at their defaults, so what _currentSymbol holds before assignment depends on how
    ''' SymbolStructure is declared.
    ''' </summary>
    Friend _currentSymbol As SymbolStructure
    Friend _symbolGroupsCopy As SymbolGroupsStructure
    Friend _lineGroups As LineGroupsStructure

    ''' <summary>
    ''' String fields start as Nothing rather than an empty string, so a check such as
    ''' String.IsNullOrEmpty covers both the unset and the blank case.
    ''' </summary>
    Friend _sourceFileName As String
    Friend _formFileName As String
    ''' <summary>
    ''' An enum field defaults to the underlying value 0, whether or not either enum declares a
    ''' member with that value.
    ''' </summary>
    Friend _sourceType As Enums._SourceType
    Friend _formType As Enums._FormType
    ''' <summary>
    ''' _isSymbolChanged is Friend, so other code in the assembly can set it, while _isDirty below
    ''' is Private and can change only inside this class; both start False.
    ''' </summary>
    Friend _isSymbolChanged As Boolean
    ''' <summary>
    ''' Defaults to False, and it is Friend, so callers in the same assembly can set it before the
    ''' form is shown.
    ''' </summary>
    Friend UseAltImages As Boolean

    ''' <summary>
    ''' These private indices are separate from the Friend _selectedIndex, and each starts at 0.
    ''' </summary>
    Private _symbolIndex As Integer
    Private _lineIndex As Integer

    ''' <summary>
    ''' The array is declared without bounds, so it stays Nothing until it is assigned or ReDim'd.
    ''' Indexing it or reading its Length before then throws a NullReferenceException.
    ''' </summary>
    Private _splitButtons() As RenlevoControls.SplitButton
    Private _isDirty As Boolean

End Class
End Namespace
