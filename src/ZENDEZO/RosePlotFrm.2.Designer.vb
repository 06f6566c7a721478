Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Friend WithEvents _btnTitleRight1Font As RenlevoControls.ButtonNC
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
	Friend WithEvents _panel12 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline14 As RenlevoControls.HeadingUnderline
	Friend WithEvents _label146 As RenlevoControls.LabelNC
	Friend WithEvents _label151 As RenlevoControls.LabelNC
	Friend WithEvents _label160 As RenlevoControls.LabelNC
	Friend WithEvents _label161 As RenlevoControls.LabelNC
	Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
	Friend WithEvents _tabButton12 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabPage12Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel12 As RenlevoControls.PanelLabelTop
	Friend WithEvents _panelBlueBorder3 As RenlevoControls.PanelBlueBorder
	Friend WithEvents _panelNc37 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc32 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc31 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc28 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc15 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc8 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc39 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc38 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc61 As RenlevoControls.PanelNC
	Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabButton14 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabPage13Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPage14Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPage15Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
	Friend WithEvents _tabPanel14 As RenlevoControls.PanelLabelTop
	Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
	Friend WithEvents _panelNc69 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline26 As RenlevoControls.HeadingUnderline
	Friend WithEvents _panelNc74 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline29 As RenlevoControls.HeadingUnderline
	Friend WithEvents _tabButton16 As RenlevoControls.ButtonOrange
	Friend WithEvents _tabPage16Main As System.Windows.Forms.TabPage
	Friend WithEvents _tabPanel16 As RenlevoControls.PanelLabelTop
	Friend WithEvents _headingUnderline42 As RenlevoControls.HeadingUnderline
	Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinBgTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents _label20 As RenlevoControls.LabelNC
	Friend WithEvents _headingUnderline44 As RenlevoControls.HeadingUnderline
#End Region
End Class
End Namespace
