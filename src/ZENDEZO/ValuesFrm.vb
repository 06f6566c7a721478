' Holds the declarations of a Windows Forms dialog class: the child controls it hosts and the
' plain fields that carry values to and from it. Every control field is declared WithEvents, so
' any Handles clause that names one receives that control's events, and assigning a different
' control to the field moves that binding to the new instance. Because the class is Partial, these
' declarations merge with its other parts into one type, and NotInheritable stops any class from
' deriving from it. Nothing here creates a control or sets a value, so each reference field is
' Nothing and each value field holds its type's default until assigned.
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The type is the library's DropDownButton, not a plain Button, so code reaching it through
    ''' this field sees that type's members.
    ''' </summary>
    Friend WithEvents Btn_ChangeAll As RenlevoControls.DropDownButton
    ''' <summary>
    ''' RichTextBox and Label carry no namespace in this file, so they resolve through the project's
    ''' imported namespaces to the Windows Forms types.
    ''' </summary>
    Friend WithEvents RichTextBox_Notes As RichTextBox
    ''' <summary>
    ''' Panel_001 is the only PanelNC field here whose name uses an underscore and a padded number
    ''' instead of the PanelNC prefix.
    ''' </summary>
    Friend WithEvents Panel_001 As RenlevoControls.PanelNC
    ''' <summary>
    ''' From here the panels and labels come in pairs, each PanelNC followed by one Label; the
    ''' numbers in the names skip and jump, so find a control by its name rather than by where it
    ''' sits in this list.
    ''' </summary>
    Friend WithEvents PanelNC38 As RenlevoControls.PanelNC
    Friend WithEvents Label23 As Label
    Friend WithEvents PanelNC40 As RenlevoControls.PanelNC
    Friend WithEvents Label24 As Label
    Friend WithEvents PanelNC42 As RenlevoControls.PanelNC
    Friend WithEvents Label25 As Label
    Friend WithEvents PanelNC44 As RenlevoControls.PanelNC
    Friend WithEvents Label26 As Label
    Friend WithEvents PanelNC46 As RenlevoControls.PanelNC
    Friend WithEvents Label31 As Label
    Friend WithEvents PanelNC48 As RenlevoControls.PanelNC
    Friend WithEvents Label35 As Label
    Friend WithEvents PanelNC70 As RenlevoControls.PanelNC
    Friend WithEvents Label109 As Label
    Friend WithEvents PanelNC72 As RenlevoControls.PanelNC
    Friend WithEvents Label111 As Label
    Friend WithEvents PanelNC74 As RenlevoControls.PanelNC
    Friend WithEvents Label113 As Label
    ''' <summary>
    ''' PanelNC76 is the one panel in this run with no Label declared after it, which breaks the
    ''' pairing for anything that assumes it.
    ''' </summary>
    Friend WithEvents PanelNC76 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC78 As RenlevoControls.PanelNC
    Friend WithEvents Label122 As Label
    Friend WithEvents PanelNC80 As RenlevoControls.PanelNC
    Friend WithEvents Label124 As Label
    Friend WithEvents PanelNC82 As RenlevoControls.PanelNC
    Friend WithEvents Label125 As Label
    Friend WithEvents PanelNC84 As RenlevoControls.PanelNC
    Friend WithEvents Label127 As Label
    Friend WithEvents PanelNC86 As RenlevoControls.PanelNC
    Friend WithEvents Label141 As Label
    Friend WithEvents PanelNC88 As RenlevoControls.PanelNC
    Friend WithEvents Label142 As Label
    Friend WithEvents PanelNC50 As RenlevoControls.PanelNC
    Friend WithEvents Label37 As Label
    Friend WithEvents PanelNC52 As RenlevoControls.PanelNC
    Friend WithEvents Label42 As Label
    Friend WithEvents PanelNC54 As RenlevoControls.PanelNC
    Friend WithEvents Label43 As Label
    Friend WithEvents PanelNC56 As RenlevoControls.PanelNC
    Friend WithEvents Label47 As Label
    Friend WithEvents PanelNC58 As RenlevoControls.PanelNC
    Friend WithEvents Label50 As Label
    Friend WithEvents PanelNC60 As RenlevoControls.PanelNC
    Friend WithEvents Label51 As Label
    Friend WithEvents PanelNC62 As RenlevoControls.PanelNC
    Friend WithEvents Label56 As Label
    Friend WithEvents PanelNC64 As RenlevoControls.PanelNC
    Friend WithEvents Label104 As Label
    Friend WithEvents PanelNC66 As RenlevoControls.PanelNC
    Friend WithEvents Label107 As Label
    Friend WithEvents PanelNC68 As RenlevoControls.PanelNC
    Friend WithEvents Label108 As Label
    Friend WithEvents PanelNC90 As RenlevoControls.PanelNC
    Friend WithEvents Label143 As Label
    Friend WithEvents PanelNC202 As RenlevoControls.PanelNC
    Friend WithEvents Label199 As Label
    Friend WithEvents PanelNC204 As RenlevoControls.PanelNC
    Friend WithEvents Label200 As Label
    Friend WithEvents PanelNC206 As RenlevoControls.PanelNC
    Friend WithEvents Label201 As Label
    Friend WithEvents PanelNC208 As RenlevoControls.PanelNC
    Friend WithEvents Label202 As Label
    ''' <summary>
    ''' Panel1, Btn_Cancel and Btn_OK use the plain Windows Forms Panel and Button types rather than
    ''' the library's controls.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Label118 As Label
    ''' <summary>
    ''' The SpinBoxNC fields cover every number from 1 to 100, declared in unordered blocks: 1 to
    ''' 20, 21 to 40, 41 to 60, 61 to 80, 81 to 91 and 92 to 100. With SpinBoxNC0 further down, that
    ''' makes 101 spin boxes, and the gaps-free numbering is the only ordering to rely on.
    ''' </summary>
    Friend WithEvents SpinBoxNC16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC39 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC37 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC60 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC50 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC59 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC48 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC58 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC57 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC56 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC55 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC53 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC80 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC70 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC69 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC71 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC79 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC68 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC67 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC78 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC66 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC75 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC65 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC77 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC64 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC74 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC63 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC72 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC62 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC73 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC61 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC76 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC90 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC89 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC91 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC88 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC87 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC86 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC85 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC84 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC83 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC82 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC81 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC100 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC99 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC98 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC95 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC92 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC94 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC97 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC96 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNC93 As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' PanelNC1 and SpinBoxNC0 sit outside the numbered spin box blocks above, so a loop over those
    ''' blocks that starts at 1 leaves SpinBoxNC0 out.
    ''' </summary>
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents SpinBoxNC0 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label1 As Label
    ''' <summary>
    ''' Two library radio buttons. Whether they exclude each other depends on the container they end
    ''' up in, which these declarations do not decide.
    ''' </summary>
    Friend WithEvents Radio_MultiColors As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SingleColor As RenlevoControls.RadioButtonNC

    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace both structures directly,
    ''' so they are not private to this form and may be changed from outside it.
    ''' </summary>
    Friend _valueGroups1 As LegendStructures.ValueGroupsStructure
    Friend _valueGroups2 As LegendStructures.ValueGroupsStructure
    ''' <summary>
    ''' Both strings start as Nothing. The VB = operator treats Nothing as equal to an empty string,
    ''' but calling a String member such as Length on Nothing throws.
    ''' </summary>
    Friend _text1 As String
    Friend _text2 As String

    ''' <summary>
    ''' Both integers start at 0 and are Friend, so code elsewhere in the assembly can set them
    ''' before the form uses them.
    ''' </summary>
    Friend _value1 As Integer
    Friend Mode As Integer

    ''' <summary>
    ''' These private indexes also start at 0, which is a valid first position in any zero-based
    ''' collection, so an unset index is indistinguishable from one that was set to the first item.
    ''' </summary>
    Private _index3 As Integer
    Private _index4 As Integer

    ''' <summary>
    ''' Starts False until assigned.
    ''' </summary>
    Private _flag2 As Boolean

    ''' <summary>
    ''' The element type is SplitButton, unlike Btn_ChangeAll's DropDownButton. The array field is
    ''' Nothing until an array is assigned, and a newly created array holds only Nothing elements
    ''' until each slot is filled.
    ''' </summary>
    Private _splitButtons As RenlevoControls.SplitButton()
    ''' <summary>
    ''' Holds spin box references once assigned; declaring or sizing the array creates no controls,
    ''' so an unfilled slot is Nothing.
    ''' </summary>
    Private SpinBoxes As RenlevoControls.SpinBoxNC()

    ''' <summary>
    ''' Starts False, like every Boolean field here, until code sets it.
    ''' </summary>
    Private _isLoading As Boolean

End Class
End Namespace
