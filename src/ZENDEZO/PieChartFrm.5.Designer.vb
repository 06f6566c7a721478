Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNC141 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _label174 As RenlevoControls.LabelNC
    Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents _label177 As RenlevoControls.LabelNC
    Friend WithEvents _listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents _panelNC72 As RenlevoControls.PanelNC
    Friend WithEvents _panelNC103 As RenlevoControls.PanelNC
    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _timer1 As System.Windows.Forms.Timer
    Friend WithEvents _panelNC159 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNC4 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC5 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC7 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC8 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC12 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC26 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC42 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC45 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC56 As RenlevoControls.LabelNC
    Friend WithEvents _tabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents _tabPage1b As System.Windows.Forms.TabPage
    Friend WithEvents _panelNC45 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabPage2b As System.Windows.Forms.TabPage
    Friend WithEvents _label22 As RenlevoControls.LabelNC
    Friend WithEvents _label43 As RenlevoControls.LabelNC
    Friend WithEvents _label42 As RenlevoControls.LabelNC
    Friend WithEvents _label24 As RenlevoControls.LabelNC
    Friend WithEvents _label23 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage7b As System.Windows.Forms.TabPage
    Friend WithEvents _label104 As RenlevoControls.LabelNC
    Friend WithEvents _btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _label109 As RenlevoControls.LabelNC
    Friend WithEvents _btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents _panelNC4 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNC13 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC15 As RenlevoControls.LabelNC
    Friend WithEvents _labelNC1 As RenlevoControls.LabelNC
    Friend WithEvents _panelNC16 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNC9 As RenlevoControls.LabelNC
    Friend WithEvents _label11 As RenlevoControls.LabelNC

End Class
End Namespace
