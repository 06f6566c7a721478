Imports RenlevoControls

Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers in the other part of this partial class attach through Handles.
    ''' Assigning a new control to one of these fields moves those handlers to it, and setting it to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents comboYGrid2 As ComboBoxNC
    Friend WithEvents comboYGrid1 As ComboBoxNC
    Friend WithEvents comboXGrid1 As ComboBoxNC
    Friend WithEvents labelNc23 As LabelNC
    Friend WithEvents labelNc22 As LabelNC
    Friend WithEvents labelNc24 As LabelNC
    Friend WithEvents labelNc27 As LabelNC
    Friend WithEvents labelNc25 As LabelNC
    Friend WithEvents headingUnderline6 As HeadingUnderline
    Friend WithEvents checkExXIntsOnly As CheckBoxNC
    Friend WithEvents checkExYIntsOnly As CheckBoxNC
    Friend WithEvents labelNc32 As LabelNC
    Friend WithEvents spinExNumPoints As SpinBoxNC
    Friend WithEvents labelNc35 As LabelNC
    Friend WithEvents comboExXMax As ComboBoxNC
    Friend WithEvents labelNc36 As LabelNC
    Friend WithEvents comboExXMin As ComboBoxNC
    Friend WithEvents labelNc52 As LabelNC
    Friend WithEvents comboExYMax As ComboBoxNC
    Friend WithEvents labelNc60 As LabelNC
    Friend WithEvents comboExYMin As ComboBoxNC
    Friend WithEvents panelNc24 As PanelNC
    Friend WithEvents headingUnderline9 As HeadingUnderline
    Friend WithEvents btnExNewData As ButtonNC
    Friend WithEvents panelNc67 As PanelNC
    Friend WithEvents headingUnderline10 As HeadingUnderline
    Friend WithEvents checkBackgroundFrame As CheckBoxNC
    Friend WithEvents panelNc68 As PanelNC
    Friend WithEvents btnBackgroundFrame As SplitButton
    Friend WithEvents panelNc70 As PanelNC
    Friend WithEvents headingUnderline30 As HeadingUnderline
    Friend WithEvents checkBackgroundFill As CheckBoxNC
    Friend WithEvents panelNc80 As PanelNC
    Friend WithEvents labelNc33 As LabelNC
    Friend WithEvents checkInteriorFill As CheckBoxNC
    Friend WithEvents panelNc71 As PanelNC
    Friend WithEvents splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder4 As PanelBlueBorder
    Friend WithEvents panelNc104 As PanelNC
    Friend WithEvents picBox As PictureBoxNC
    Friend WithEvents panelPicBox As PanelNC
    Friend WithEvents checkExActualSize As CheckBoxNC
    Friend WithEvents panelCurvedExHide As PanelCurvedNC
    Friend WithEvents btnExHide As ButtonNC
    Friend WithEvents panelNc108 As PanelNC
    Friend WithEvents panelBlueBorder6 As PanelBlueBorder
    Friend WithEvents panelNc105 As PanelNC
End Class
End Namespace
