' Declares a set of buttons, a list box, combo boxes, check boxes, a spin box and panels as
' WithEvents fields of the form, all typed from RenlevoControls. Each field starts as Nothing and
' must be assigned a control before its events fire or its members are used.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents numberMinorTicksYButton As ButtonNC
    Friend WithEvents deleteLineButton As ButtonNC
    Friend WithEvents deleteSymbolButton As ButtonNC
    Friend WithEvents deleteCommentButton As ButtonNC
    Friend WithEvents paintDownButton As ButtonNC
    Friend WithEvents paintUpButton As ButtonNC
    ''' <summary>
    ''' Only the field exists here; nothing in these declarations links the list box's items to the
    ''' paint buttons around it.
    ''' </summary>
    Friend WithEvents drawOrderListBox As ListBoxNC
    Friend WithEvents paintLastButton As ButtonNC
    Friend WithEvents paintFirstButton As ButtonNC
    ''' <summary>
    ''' Friend scope lets any code in this assembly read or replace these controls directly, not
    ''' only this form. A replacement made from outside still moves the WithEvents handlers to it.
    ''' </summary>
    Friend WithEvents xAxisMaxComboBox As ComboBoxNC
    ''' <summary>
    ''' Each minimum and maximum combo box is an independent field, and nothing here keeps a minimum
    ''' below its maximum.
    ''' </summary>
    Friend WithEvents xAxisMinComboBox As ComboBoxNC
    Friend WithEvents yAxisMaxComboBox As ComboBoxNC
    Friend WithEvents yAxisMinComboBox As ComboBoxNC
    Friend WithEvents yFrontCrossesXComboBox As ComboBoxNC
    Friend WithEvents yBackCrossesXComboBox As ComboBoxNC
    Friend WithEvents xBackCrossesYComboBox As ComboBoxNC
    Friend WithEvents xFrontCrossesYComboBox As ComboBoxNC
    Friend WithEvents exXIntsOnlyCheckBox As CheckBoxNC
    Friend WithEvents exYIntsOnlyCheckBox As CheckBoxNC
    Friend WithEvents exNumPointsSpinBox As SpinBoxNC
    Friend WithEvents exXMaxComboBox As ComboBoxNC
    Friend WithEvents exXMinComboBox As ComboBoxNC
    Friend WithEvents exYMaxComboBox As ComboBoxNC
    Friend WithEvents exYMinComboBox As ComboBoxNC
    Friend WithEvents exNewDataButton As ButtonNC
    ''' <summary>
    ''' The panel is declared alongside the other controls and shares no state with them through
    ''' these declarations.
    ''' </summary>
    Friend WithEvents panelPicBox As PanelNC
    Friend WithEvents exActualSizeCheckBox As CheckBoxNC
    Friend WithEvents panelCurvedExHide As PanelCurvedNC
    Friend WithEvents exHideButton As ButtonNC

End Class
End Namespace
