Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _label172 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents _label170 As RenlevoControls.LabelNC
    Friend WithEvents _spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNC26 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC12 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC8 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC42 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC45 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC56 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage8b As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage9b As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panel21 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC58 As RenlevoControls.PanelNC
    Friend WithEvents _btnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC60 As RenlevoControls.PanelNC
    Friend WithEvents _btnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents _labelNC39 As RenlevoControls.LabelNC
    Friend WithEvents _btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents _checkDotPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxBorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents _checkBoxPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelNC70 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC80 As RenlevoControls.PanelNC
    Friend WithEvents _labelNC33 As RenlevoControls.LabelNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel4 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC71 As RenlevoControls.PanelNC
    Friend WithEvents _spinBGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _label20 As RenlevoControls.LabelNC
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNC68 As RenlevoControls.PanelNC
    Friend WithEvents _btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents _headingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel1 As RenlevoControls.PanelNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label150 As RenlevoControls.LabelNC
    Friend WithEvents _label149 As RenlevoControls.LabelNC
    Friend WithEvents _label14 As RenlevoControls.LabelNC

End Class
End Namespace
