Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _tabPage1b As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage2b As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage7b As System.Windows.Forms.TabPage
    Friend WithEvents _btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendXAxis As RenlevoControls.ButtonNC

End Class
End Namespace
