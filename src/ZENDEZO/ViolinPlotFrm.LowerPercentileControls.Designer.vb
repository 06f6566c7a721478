Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinPtileLimit10 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape10 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth10 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat10 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile09 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile09 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile09 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit09 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape09 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth09 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat09 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile08 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile08 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile08 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit08 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape08 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth08 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat08 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile07 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile07 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile07 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit07 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape07 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth07 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat07 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile06 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile06 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile06 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit06 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape06 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth06 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat06 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile05 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile05 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile05 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit05 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape05 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth05 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat05 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile04 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile04 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile04 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit04 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape04 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth04 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat04 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile03 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile03 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile03 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit03 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape03 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth03 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat03 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile02 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile02 As RenlevoControls.PanelNC
End Class
End Namespace
