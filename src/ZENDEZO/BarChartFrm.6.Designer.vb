Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _timer1 As Timer
    Friend WithEvents _panelNc159 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc26 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc42 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc45 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc56 As RenlevoControls.LabelNC
    Friend WithEvents _tabControlNc2 As RenlevoControls.TabControlNC
    Friend WithEvents _tabPage1 As TabPage
    Friend WithEvents _panelNc45 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabPage2 As TabPage
    Friend WithEvents _label22 As RenlevoControls.LabelNC
    Friend WithEvents _label43 As RenlevoControls.LabelNC
    Friend WithEvents _label42 As RenlevoControls.LabelNC
    Friend WithEvents _label24 As RenlevoControls.LabelNC
    Friend WithEvents _label23 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage7 As TabPage
    Friend WithEvents _btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc4 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc9 As RenlevoControls.LabelNC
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
    Friend WithEvents _label107 As RenlevoControls.LabelNC
    Friend WithEvents _listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents _listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _label111 As RenlevoControls.LabelNC
End Class
End Namespace
