' Declares, as one part of the box plot form, WithEvents fields for the TLabel colour source,
' shift and font controls, jitter controls, density controls and percentile controls. Each field
' only holds a reference and stays Nothing until a control is assigned. Being WithEvents lets any
' method with a matching Handles clause receive that control's events once the field is set.
Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Assigning a new control to any of these WithEvents fields moves Handles-clause handlers from
    ''' the old control to the new one.
    ''' </summary>
    Friend WithEvents comboTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents tabPage3b As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The jitter check box, width spin box and options panel share a name stem, but nothing in
    ''' these declarations links them.
    ''' </summary>
    Friend WithEvents checkJitter As RenlevoControls.CheckBoxNC
    Friend WithEvents spinPercentJitterWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents panelJitterOptions As RenlevoControls.PanelNC
    ''' <summary>
    ''' These declarations fix only the density controls' types, not their ranges, items or
    ''' defaults.
    ''' </summary>
    Friend WithEvents btnDensityFill As RenlevoControls.ButtonNC
    Friend WithEvents btnDensityBorder As RenlevoControls.ButtonNC
    Friend WithEvents checkDensityFill As RenlevoControls.CheckBoxNC
    Friend WithEvents label89 As RenlevoControls.LabelNC
    Friend WithEvents comboDensitySmoothType As RenlevoControls.ComboBoxNC
    Friend WithEvents checkDensityBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents label11b As RenlevoControls.LabelNC
    Friend WithEvents label10b As RenlevoControls.LabelNC
    Friend WithEvents spinDensityNumCalcs As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDensityPcntData As RenlevoControls.SpinBoxNC
    Friend WithEvents checkDensity As RenlevoControls.CheckBoxNC
    Friend WithEvents radioIWidthPcnt As RenlevoControls.RadioButtonNC
    Friend WithEvents radioIWidthAuto As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' checkPtileOutline, btnPtileOutlineFormat and checkShowPtile have no numeric suffix, so leave
    ''' them out when pairing numbered percentile controls by index.
    ''' </summary>
    Friend WithEvents checkPtileOutline As RenlevoControls.CheckBoxNC
    Friend WithEvents btnPtileOutlineFormat As RenlevoControls.ButtonNC
    Friend WithEvents checkShowPtile As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Each percentile entry repeats one set of controls under a shared numeric suffix: check box,
    ''' panel, label, limit spin box, shape combo, width spin box and format button. Keep the
    ''' suffixes matched when adding, renaming or removing an entry, so that code pairing controls
    ''' by index stays aligned.
    ''' </summary>
    Friend WithEvents checkPtile15 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile15 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile15 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit15 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape15 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth15 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat15 As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Entries are declared in descending suffix order.
    ''' </summary>
    Friend WithEvents checkPtile14 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile14 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile14 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit14 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape14 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth14 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat14 As RenlevoControls.ButtonNC
    Friend WithEvents checkPtile13 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelPtile13 As RenlevoControls.PanelNC
    Friend WithEvents labelPtile13 As RenlevoControls.LabelNC
    Friend WithEvents spinPtileLimit13 As RenlevoControls.SpinBoxNC
    Friend WithEvents comboPtileShape13 As RenlevoControls.ComboBoxNC
    Friend WithEvents spinPtileWidth13 As RenlevoControls.SpinBoxNC
    Friend WithEvents btnPtileFormat13 As RenlevoControls.ButtonNC
    ''' <summary>
    ''' This starts entry 12, which follows the same per-suffix pattern.
    ''' </summary>
    Friend WithEvents checkPtile12 As RenlevoControls.CheckBoxNC

#End Region

End Class
End Namespace
