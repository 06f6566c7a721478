Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Friend WithEvents _checkTitleRight1 As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkTitleRight2 As RenlevoControls.CheckBoxNC
	Friend WithEvents _btnTitleLeft2Shift As RenlevoControls.ButtonNC
	Friend WithEvents _comboTitleLeft2 As RenlevoControls.ComboBoxNC
	Friend WithEvents _btnTitleLeft2Font As RenlevoControls.ButtonNC
	Friend WithEvents _btnTitleLeft1Shift As RenlevoControls.ButtonNC
	Friend WithEvents _comboTitleLeft1 As RenlevoControls.ComboBoxNC
	Friend WithEvents _btnTitleLeft1Font As RenlevoControls.ButtonNC
	Friend WithEvents _checkTitleLeft1 As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkTitleLeft2 As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
	Friend WithEvents _tabButton12 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabPage12Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel12 As RenlevoControls.PanelLabelTop
	Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabButton14 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabPage13Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPage14Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPage15Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
	Friend WithEvents _tabPanel14 As RenlevoControls.PanelLabelTop
	Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
	Friend WithEvents _tabButton16 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabPage16Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel16 As RenlevoControls.PanelLabelTop
	Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBgTransparency As RenlevoControls.SpinBoxNC
#End Region
End Class
End Namespace
