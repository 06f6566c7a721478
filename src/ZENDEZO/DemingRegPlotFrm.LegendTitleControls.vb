' Declares Friend WithEvents fields for a Windows Forms dialog's legend title, legend spacing,
' list and tick-button controls. Because the class is Partial, these fields join the rest of the
' form's members, and any method in the class can attach to their events through a Handles clause.
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' WithEvents makes Handles-bound handlers follow the field: assigning a new control detaches
	''' them from the old one and attaches them to the new one. Each field is Nothing until it is
	''' assigned.
	''' </summary>
	Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
	Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
	Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
	Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendNewColTrend As RenlevoControls.CheckBoxNC
	''' <summary>
	''' The spin boxes and check boxes in this run alternate, with each SpinBoxNC declared directly
	''' before a CheckBoxNC.
	''' </summary>
	Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents spinTLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
	Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
	Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
	''' <summary>
	''' The CheckedListBox fields carry no namespace, unlike the RenlevoControls ones, so they
	''' resolve only through the file or project imports.
	''' </summary>
	Friend WithEvents listBoxTrendLines As CheckedListBox
	Friend WithEvents listBoxLegendExtraSymbols As CheckedListBox
	Friend WithEvents listBoxLegendExtraLines As CheckedListBox
	Friend WithEvents listBoxGroupLegend As CheckedListBox
	Friend WithEvents listBoxExtraLines As CheckedListBox
	Friend WithEvents listBoxExtraSymbols As CheckedListBox
	Friend WithEvents listBoxComment As CheckedListBox
	''' <summary>
	''' Four matching sets follow, for Group, Trend, Value and RefSym, each holding a TextBoxNC, a
	''' CheckBoxNC, a layout ButtonNC and a font ButtonNC, so a change to one set usually needs the
	''' same change in the other three.
	''' </summary>
	Friend WithEvents textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
	Friend WithEvents checkLegendTitleGroup As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendTitleFontGroup As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendTitleFontTrend As RenlevoControls.ButtonNC
	Friend WithEvents textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
	Friend WithEvents checkLegendTitleTrend As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
	Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
	Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
	Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
	Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
	''' <summary>
	''' Friend access lets code anywhere in the same assembly reach these buttons, not just this
	''' form.
	''' </summary>
	Friend WithEvents btnDataTicksBottom As RenlevoControls.ButtonNC
	Friend WithEvents btnDataTicksRight As RenlevoControls.ButtonNC
End Class
End Namespace
