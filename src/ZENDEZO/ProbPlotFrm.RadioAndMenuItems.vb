' Declares, as part of the form's class, the menu-item, spin-box, tab-page and radio-button
' controls the form uses, each as a Friend WithEvents field. Any method with a Handles clause on
' one of these fields receives its events, and assigning a new control to the field moves those
' handlers onto it. No logic lives here, and each field is Nothing until something assigns it.
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tms6Item11 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or set these spin boxes directly, not
    ''' only this form.
    ''' </summary>
    Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataHeight As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Eleven menu items, numbered 1 through 11.
    ''' </summary>
    Friend WithEvents tsm2Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item4 As System.Windows.Forms.ToolStripMenuItem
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
    ''' Declaring a TabPage field does not place it on any TabControl; the page appears only once it
    ''' is added to a TabPages collection.
    ''' </summary>
    Friend WithEvents tabPage4Alt As System.Windows.Forms.TabPage
    Friend WithEvents tabPage8Alt As System.Windows.Forms.TabPage
    Friend WithEvents tabPage9Alt As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Fourteen radio-button fields. The order of these declarations has no effect on layout or tab
    ''' order.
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
End Class
End Namespace
