' Declares the plot form's menu items, spin boxes, tab pages, radio buttons and a button as
' WithEvents fields. Any method in this class marked Handles on one of them is attached when the
' field is assigned, and detached from the old control when the field is replaced.
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these menu items, not only this form.
    ''' While a field holds Nothing, no handlers are attached to it.
    ''' </summary>
    Friend WithEvents tsm2Item5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinExNumGroups As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Tab pages are WithEvents too, so page-level events can be handled by name like the other
    ''' controls.
    ''' </summary>
    Friend WithEvents tabPageOption4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPageOption8 As System.Windows.Forms.TabPage
    Friend WithEvents tabPageOption9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' These radios are declared out of numeric order. Field order has no effect on behaviour,
    ''' because Handles clauses bind by field name.
    ''' </summary>
    Friend WithEvents radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGLabelFontI As RenlevoControls.ButtonNC
End Class
End Namespace
