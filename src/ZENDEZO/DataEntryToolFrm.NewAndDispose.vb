' Holds the constructor, disposal logic and field declarations for a data-entry form: buttons,
' row-navigation controls, a FarPoint Spread grid with its sheet, a right-click edit menu, and two
' pieces of form state.
Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only builds the controls; assigning the WithEvents fields below inside InitializeComponent
    ''' is what hooks up their Handles-based event handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its own resources even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not when running
            ' from the finalizer.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Btn_Close As ButtonNC
    Friend WithEvents Btn_SaveAndNext As ButtonNC
    Friend WithEvents PanelFormBack1 As PanelFormBack
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents Panel_Title As PanelLabelTop

    Friend WithEvents Btn_Help As ButtonOrange

    Friend WithEvents Btn_SelectColumns As ButtonNC
    Friend WithEvents Btn_GoToRow As ButtonNC
    Friend WithEvents TextBox_GoToRow As TextBoxNC
    Friend WithEvents Btn_Save As ButtonNC
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PanelBlueBorder_SpreadBack As PanelBlueBorder
    ''' <summary>
    ''' The Undo, Redo, Cut, Copy, Paste and Clear items that follow belong to this menu.
    ''' </summary>
    Friend WithEvents Context_Menu As ContextMenuStrip
    Friend WithEvents Context_Menu_Undo As ToolStripMenuItem
    Friend WithEvents Context_Menu_Redo As ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Separator1 As ToolStripSeparator
    Friend WithEvents Context_Menu_Cut As ToolStripMenuItem
    Friend WithEvents Context_Menu_Copy As ToolStripMenuItem
    Friend WithEvents Context_Menu_Paste As ToolStripMenuItem
    Friend WithEvents Context_Menu_Separator2 As ToolStripSeparator
    Friend WithEvents Context_Menu_Clear As ToolStripMenuItem
    Friend WithEvents Btn_Previous As ButtonNC
    Friend WithEvents Btn_Next As ButtonNC
    Friend WithEvents LabelNC3 As LabelNC
    Friend WithEvents Btn_Last As ButtonNC
    Friend WithEvents Btn_First As ButtonNC
    Friend WithEvents ToolTipNC1 As ToolTipNC
    Friend WithEvents Btn_EditSearchCondition As ButtonOrange
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents PanelNC2 As PanelNC
    Friend WithEvents PanelCurved_RowNavigation As PanelCurvedNC
    Friend WithEvents PanelCurved_Columns As PanelCurvedNC
    Friend WithEvents LabelNC1 As LabelNC








    ''' <summary>
    ''' Private field that starts at zero, the Integer default, until code assigns it.
    ''' </summary>
    Dim _pageNumber As Integer




    ''' <summary>
    ''' Cast from -1 so the initial mode differs from the enum's zero default; Friend access lets
    ''' other code in the assembly read or set it.
    ''' </summary>
    Friend _currentMode As SearchMode = CType(-1, SearchMode)
End Class
End Namespace
