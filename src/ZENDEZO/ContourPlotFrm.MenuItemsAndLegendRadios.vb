' Declares the sealed contour plot form's menu items, spin boxes, panels, tab pages and radio
' buttons as Friend WithEvents fields, without creating or placing any of them. Because each field
' is WithEvents, any method of the class that names one in a Handles clause is attached to
' whatever instance the field holds, and assigning a new instance moves those handlers to it.
' Every field is Nothing until something assigns it.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Handlers for these menu items follow the field, so replacing an item means assigning the
    ''' field rather than calling AddHandler again.
    ''' </summary>
    Friend WithEvents tms6Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item11 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Any limits on the legend shift and data size values come from the RenlevoControls spin box,
    ''' not from these declarations.
    ''' </summary>
    Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataHeight As RenlevoControls.SpinBoxNC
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
    ''' <summary>
    ''' The panels and tab pages are separate fields, so assigning one of them leaves any similarly
    ''' named control untouched.
    ''' </summary>
    Friend WithEvents panel7NcAlt As RenlevoControls.PanelNC
    Friend WithEvents panel8NcAlt As RenlevoControls.PanelNC
    Friend WithEvents tabPage4Alt As System.Windows.Forms.TabPage
    Friend WithEvents tabPage8Alt As System.Windows.Forms.TabPage
    Friend WithEvents panel1NcAlt As RenlevoControls.PanelNC
    Friend WithEvents panel111Nc As RenlevoControls.PanelNC
    Friend WithEvents radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio21 As RenlevoControls.RadioButtonNC

End Class
End Namespace
