Option Strict Off
Option Explicit On

Imports RENLEVO
Imports Nevron
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Gfx
Imports RenlevoControls
Imports TXTextControl
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Threading
Imports FarPoint.Win.Spread

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Because each field is declared WithEvents, handlers elsewhere in this partial class can
    ''' attach to it with Handles clauses. Renaming a field means renaming it in any Handles clause
    ''' that names it too.
    ''' </summary>
    Friend WithEvents comboLegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents spinLegendMargSymText As SpinBoxNC
    Friend WithEvents comboNumLegendColumns As ComboBoxNC
    Friend WithEvents comboLegendEntryOrder As ComboBoxNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As SpinBoxNC
    ''' <summary>
    ''' In a CheckedListBox, the checked items and the selected item are tracked separately. Read
    ''' CheckedItems or CheckedIndices, not SelectedItems, to get what the user ticked.
    ''' </summary>
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' This Windows Forms timer raises Tick on the UI thread, so its handlers can update these
    ''' controls directly without Invoke.
    ''' </summary>
    ''' <summary>
    ''' Friend access lets other classes in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents tabPage1Nc As System.Windows.Forms.TabPage
    Friend WithEvents tabPage7Nc As System.Windows.Forms.TabPage
    Friend WithEvents btnExtendYAxis As ButtonNC
    Friend WithEvents btnExtendXAxis As ButtonNC
#End Region
End Class
End Namespace
