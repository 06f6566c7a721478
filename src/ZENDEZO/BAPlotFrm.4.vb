Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits Form

    ''' <summary>
    ''' Each field is declared WithEvents, so Handles clauses in this class bind to whatever control
    ''' the field holds at the time. Assigning a different control to one of these fields detaches
    ''' those handlers from the old control and attaches them to the new one. Setting a field to
    ''' Nothing leaves its handlers unbound.
    ''' </summary>
    Friend WithEvents _dropDownLogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents _label153 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc20 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc29 As RenlevoControls.PanelNC
    Friend WithEvents _label47 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents _label51 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc19 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc20 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc21 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc43 As RenlevoControls.PanelNC
    Friend WithEvents _btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents _panel17 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _label107 As RenlevoControls.LabelNC
    Friend WithEvents _btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents _btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _label111 As RenlevoControls.LabelNC
    Friend WithEvents _headingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents _btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents _label108 As RenlevoControls.LabelNC
    Friend WithEvents _comboXAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYGrid2 As RenlevoControls.ComboBoxNC
End Class
End Namespace
