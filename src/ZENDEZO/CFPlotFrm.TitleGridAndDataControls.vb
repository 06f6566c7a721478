' Declares the form's WithEvents control fields, all typed from RenlevoControls: combo boxes,
' buttons, check boxes and split buttons. They are grouped by name into legend, title, fill, grid,
' line, data-mark and mean settings.
Namespace ZENDEZO
Partial Class CFPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any method whose Handles clause names one of these fields receive its
    ''' events. Assigning a new control to a field moves those handlers to the new instance. While a
    ''' field is still Nothing, no handler runs.
    ''' </summary>
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    ''' <summary>
    ''' These two are SplitButton rather than ButtonNC, so handlers bound to them follow that type's
    ''' events.
    ''' </summary>
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesTop As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these fields, not only the form
    ''' itself.
    ''' </summary>
    Friend WithEvents checkHMean As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVMean As RenlevoControls.CheckBoxNC
End Class
End Namespace
