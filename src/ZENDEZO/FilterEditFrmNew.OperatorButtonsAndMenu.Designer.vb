Imports RenlevoControls

Namespace ZENDEZO
Partial Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents _plusButton As ButtonNC
    Friend WithEvents _minusButton As ButtonNC
    Friend WithEvents _multButton As ButtonNC
    Friend WithEvents _divButton As ButtonNC
    Friend WithEvents _ltButton As ButtonNC
    Friend WithEvents _gteButton As ButtonNC
    Friend WithEvents _gtButton As ButtonNC
    Friend WithEvents _neButton As ButtonNC
    Friend WithEvents _lteButton As ButtonNC
    Friend WithEvents _eqButton As ButtonNC
    Friend WithEvents _powerButton As ButtonNC

    Friend WithEvents _advancedConditionPanel As PanelNC

    Friend WithEvents _varColsSpinBox As SpinBoxNC


    Friend WithEvents _listColsSpinBox As SpinBoxNC


    Friend WithEvents _panel112 As PanelNC

    Friend WithEvents _menuStrip As MenuStrip
    Private WithEvents _fileMenu As ToolStripMenuItem
    Private WithEvents _fileLoadMenu As ToolStripMenuItem
    Private WithEvents _fileSaveMenu As ToolStripMenuItem
    Private WithEvents _helpMenu As ToolStripMenuItem
    Private WithEvents _helpFilterMenu As ToolStripMenuItem
    Friend WithEvents _noConditionsPanel As PanelNC
    Friend WithEvents _noConditionsHeading As HeadingUnderline
    Friend WithEvents _label12 As LabelNC
    Friend WithEvents _label11 As LabelNC
    Friend WithEvents _label10 As LabelNC
    Friend WithEvents _label14 As LabelNC
    Friend WithEvents _newAdvancedConditionButton2 As ButtonNC
    Friend WithEvents _newListConditionButton2 As ButtonNC
    Friend WithEvents _newRangeConditionButton2 As ButtonNC
    Friend WithEvents _importFilterButton As ButtonNC
End Class
End Namespace
