Imports RenlevoControls
Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _comboTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _tabPage3Nc As System.Windows.Forms.TabPage
    Friend WithEvents _checkJitter As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinPercentJitterWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkPtileOutline As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnPtileOutlineFormat As RenlevoControls.ButtonNC
    Friend WithEvents _checkPtile15 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPtile15 As RenlevoControls.PanelNC
    Friend WithEvents _labelPtile15 As RenlevoControls.LabelNC
    Friend WithEvents _spinPtileLimit15 As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboPtileShape15 As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinPtileWidth15 As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnPtileFormat15 As RenlevoControls.ButtonNC
    Friend WithEvents _checkPtile14 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPtile14 As RenlevoControls.PanelNC
    Friend WithEvents _labelPtile14 As RenlevoControls.LabelNC
    Friend WithEvents _spinPtileLimit14 As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboPtileShape14 As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinPtileWidth14 As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnPtileFormat14 As RenlevoControls.ButtonNC
    Friend WithEvents _checkPtile13 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPtile13 As RenlevoControls.PanelNC
    Friend WithEvents _labelPtile13 As RenlevoControls.LabelNC
    Friend WithEvents _spinPtileLimit13 As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboPtileShape13 As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinPtileWidth13 As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnPtileFormat13 As RenlevoControls.ButtonNC
    Friend WithEvents _checkPtile12 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPtile12 As RenlevoControls.PanelNC
    Friend WithEvents _labelPtile12 As RenlevoControls.LabelNC
    Friend WithEvents _spinPtileLimit12 As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboPtileShape12 As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinPtileWidth12 As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnPtileFormat12 As RenlevoControls.ButtonNC
    Friend WithEvents _checkPtile11 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPtile11 As RenlevoControls.PanelNC
    Friend WithEvents _labelPtile11 As RenlevoControls.LabelNC
    Friend WithEvents _spinPtileLimit11 As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboPtileShape11 As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinPtileWidth11 As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnPtileFormat11 As RenlevoControls.ButtonNC
    Friend WithEvents _checkPtile10 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPtile10 As RenlevoControls.PanelNC
    Friend WithEvents _labelPtile10 As RenlevoControls.LabelNC
End Class
End Namespace
