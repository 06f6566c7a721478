' Declares part of a bar chart form's control fields: spin boxes, check boxes, split buttons and
' menu items for the legend and data area. Each is WithEvents, so a method of this class with a
' Handles clause for one of them receives its events while the field holds a control. With Option
' Strict Off, implicit narrowing conversions and late binding compile in this file.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend makes these fields reachable from any code in the same assembly, not only from this
    ''' form.
    ''' </summary>
    Friend WithEvents spinIntTransparency As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' Setting a WithEvents field to Nothing detaches its Handles-bound handlers, so that control
    ''' stops raising events into this form.
    ''' </summary>
    Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' tms6Item1 through tms6Item11 are eleven separate fields rather than an array, so code
    ''' reaches each item by its own name.
    ''' </summary>
    Friend WithEvents tms6Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents tsm2Item1 As System.Windows.Forms.ToolStripMenuItem

End Class

End Namespace
