' Declares the form's WithEvents control fields for transparency, legend frame, fill and shift,
' data width and height, and two groups of menu items. Any Handles clause in the class binds to
' whichever control each field holds at that moment.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabButton16 As ButtonOrange
    Friend WithEvents tabPanel16 As PanelLabelTop
    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves its handlers to that control, and a
    ''' field holding Nothing raises no events.
    ''' </summary>
    Friend WithEvents spinIntTransparency As SpinBoxNC
    Friend WithEvents spinBgTransparency As SpinBoxNC
    Friend WithEvents checkLegendFrame As CheckBoxNC
    Friend WithEvents btnLegendFrame As SplitButton
    Friend WithEvents spinLegendTransparency As SpinBoxNC
    Friend WithEvents btnLegendFill As SplitButton
    Friend WithEvents checkLegendFill As CheckBoxNC
    ''' <summary>
    ''' Friend access lets any code in the assembly reach these items.
    ''' </summary>
    Friend WithEvents tms61 As ToolStripMenuItem
    Friend WithEvents tms62 As ToolStripMenuItem
    Friend WithEvents tms63 As ToolStripMenuItem
    Friend WithEvents tms64 As ToolStripMenuItem
    Friend WithEvents tms65 As ToolStripMenuItem
    Friend WithEvents tms66 As ToolStripMenuItem
    Friend WithEvents tms67 As ToolStripMenuItem
    Friend WithEvents tms68 As ToolStripMenuItem
    Friend WithEvents tms69 As ToolStripMenuItem
    Friend WithEvents tms610 As ToolStripMenuItem
    Friend WithEvents tms611 As ToolStripMenuItem
    Friend WithEvents spinLegendShiftH As SpinBoxNC
    Friend WithEvents spinLegendShiftV As SpinBoxNC
    Friend WithEvents spinDataWidth As SpinBoxNC
    Friend WithEvents spinDataHeight As SpinBoxNC
    Friend WithEvents tsm21 As ToolStripMenuItem
    Friend WithEvents tsm22 As ToolStripMenuItem
End Class
End Namespace
