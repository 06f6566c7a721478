Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _tabPage10b As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage12b As System.Windows.Forms.TabPage
    Friend WithEvents _dropDownGLabelColorSourcePieOut As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnGLabelFontPieOut As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegendShowGroupsPieOut As RenlevoControls.CheckBoxNC
End Class
End Namespace
