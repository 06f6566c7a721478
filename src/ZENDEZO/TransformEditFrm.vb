' Declares the controls and editing state of a Windows Forms dialog, which is built from custom
' panels, buttons, lists, a combo box, check boxes and rich text boxes, with a standard edit
' context menu. The constructor runs InitializeComponent. Dispose releases the component container
' and then always hands off to the base form. The Friend flags can be read or set by other code in
' the assembly, while the private fields keep per-dialog state.
Imports RenlevoControls
Imports Reporting.AppEnums

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class TransformEditFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the components disposed with the form; Dispose checks it for Nothing because it may
    ''' never be assigned.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each control, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents PanelNC2 As PanelNC
    Friend WithEvents PanelFormBack1 As PanelFormBack
    Friend WithEvents FunctionCatBox As ComboBoxNC
    Friend WithEvents LabelNC1 As LabelNC
    Friend WithEvents Btn_InsertFunction As ButtonNC
    Friend WithEvents CB_Sorted As CheckBoxNC
    Friend WithEvents LabelNC2 As LabelNC
    Friend WithEvents RTB_Formula As RichTextBox
    Friend WithEvents VariablesListBox As ListBoxNC
    Friend WithEvents FunctionsListBox As ListBoxNC
    Friend WithEvents Btn_InsertVariable As ButtonNC
    Friend WithEvents LabelNC3 As LabelNC
    Friend WithEvents Btn_Clear As ButtonNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents Btn_Reset As ButtonNC
    Friend WithEvents Panel_Help As PanelNC
    Friend WithEvents Btn_Help As ButtonOrange
    Friend WithEvents Panel_FunctionNotes As PanelBlueBorder
    Friend WithEvents PanelNC6 As PanelNC
    Friend WithEvents RichTextBox_Formulas As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelCurvedNC3 As PanelCurvedNC
    Friend WithEvents PanelCurvedNC2 As PanelCurvedNC
    Friend WithEvents PanelNC4 As PanelNC
    Friend WithEvents Label_Title As LabelNC
    Friend WithEvents LabelNC8 As LabelNC
    Friend WithEvents Btn_IfThenTrans As ButtonNC
    Friend WithEvents Btn_RenameResultVar As ButtonNC
    Friend WithEvents Panel_Transformation As PanelNC
    Friend WithEvents Panel_Title As PanelNC
    Friend WithEvents Btn_RecodeTrans As ButtonNC
    Friend WithEvents Panel_ChangeTransType As PanelNC
    Friend WithEvents Panel_ResultVar As PanelNC
    Friend WithEvents TB_ResultVar As TextBoxNC
    Friend WithEvents LabelNC4 As LabelNC
    Friend WithEvents CheckBox_TransActive As CheckBoxNC
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder5 As PanelBlueBorder
    Friend WithEvents PanelNC17 As PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Btn_Video As ButtonOrange
    Friend WithEvents ContextMenuStrip_Formula As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private _isLoading As Boolean
    ''' <summary>
    ''' Friend, so code elsewhere in the assembly can read these after the dialog is shown or
    ''' closed; each starts False.
    ''' </summary>
    Friend HasChanges As Boolean
    Friend IsValidated As Boolean
    Friend CanInsertVariable As Boolean
    Private _suppressEvents As Boolean
    ''' <summary>
    ''' Starts at 0, which is also the first valid list index, so on its own it cannot signal that
    ''' nothing is selected.
    ''' </summary>
    Private _selectedIndex As Integer
    Private _originalFormula As String
    Private _isUpdating As Boolean

    Private _selectedVariable As VarInfoType

    ''' <summary>
    ''' New String(0) {} makes a one-element array holding Nothing, not an empty array: Length is 1
    ''' and the upper bound is 0.
    ''' </summary>
    Private _variableNames() As String = New String(0) {}

    ''' <summary>
    ''' Same shape as the variable-name array: one Nothing entry, Length 1.
    ''' </summary>
    Private _functionNames() As String = New String(0) {}

    ''' <summary>
    ''' The control fields stay Nothing until assigned, so any setup added here must come after
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' Managed components are released only when disposing is True, meaning an explicit
            ' Dispose and not finalization.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
