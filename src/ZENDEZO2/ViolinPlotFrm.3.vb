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
    Friend WithEvents labelNc67 As LabelNC
    Friend WithEvents label215 As LabelNC
    Friend WithEvents label221 As LabelNC
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents label203 As LabelNC
    Friend WithEvents spinLegendMargSymText As SpinBoxNC
    Friend WithEvents comboNumLegendColumns As ComboBoxNC
    Friend WithEvents label230 As LabelNC
    Friend WithEvents labelNc58 As LabelNC
    Friend WithEvents comboLegendEntryOrder As ComboBoxNC
    Friend WithEvents label231 As LabelNC
    Friend WithEvents panelNc139 As PanelNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents panelNc101 As PanelNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As SpinBoxNC
    Friend WithEvents label174 As LabelNC
    ''' <summary>
    ''' In a CheckedListBox, the checked items and the selected item are tracked separately. Read
    ''' CheckedItems or CheckedIndices, not SelectedItems, to get what the user ticked.
    ''' </summary>
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents label177 As LabelNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc72 As PanelNC
    ''' <summary>
    ''' This Windows Forms timer raises Tick on the UI thread, so its handlers can update these
    ''' controls directly without Invoke.
    ''' </summary>
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents panelNc159 As PanelNC
    Friend WithEvents headingUnderline8 As HeadingUnderline
    Friend WithEvents labelNc4 As LabelNC
    Friend WithEvents labelNc5 As LabelNC
    Friend WithEvents labelNc7 As LabelNC
    Friend WithEvents labelNc8 As LabelNC
    Friend WithEvents labelNc12 As LabelNC
    Friend WithEvents labelNc26 As LabelNC
    Friend WithEvents labelNc42 As LabelNC
    Friend WithEvents labelNc45 As LabelNC
    Friend WithEvents labelNc56 As LabelNC
    ''' <summary>
    ''' Friend access lets other classes in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents tabControlNc2 As TabControlNC
    Friend WithEvents tabPage1Nc As System.Windows.Forms.TabPage
    Friend WithEvents panelNc45 As PanelNC
    Friend WithEvents headingUnderline21 As HeadingUnderline
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents label22 As LabelNC
    Friend WithEvents label43 As LabelNC
    Friend WithEvents label42 As LabelNC
    Friend WithEvents label24 As LabelNC
    Friend WithEvents label23 As LabelNC
    Friend WithEvents tabPage7Nc As System.Windows.Forms.TabPage
    Friend WithEvents btnExtendYAxis As ButtonNC
    Friend WithEvents btnExtendXAxis As ButtonNC
    Friend WithEvents panelNc4 As PanelNC
    Friend WithEvents headingUnderline2 As HeadingUnderline
    Friend WithEvents labelNc13 As LabelNC
#End Region
End Class
End Namespace
