' Declares the form's fields for spin boxes, check boxes, split buttons and menu items; each is
' WithEvents, so any method with a Handles clause naming one of these fields is bound to whatever
' instance that field currently holds.
Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Assigning a new control to a WithEvents field detaches Handles-bound methods from the old
	''' instance and attaches them to the new one, while assigning Nothing leaves them attached to
	''' none.
	''' </summary>
	Friend WithEvents spinIntTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
	Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
	Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
	Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
	Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
	''' <summary>
	''' These eleven menu items are Friend, so any code in the same assembly can reach them.
	''' </summary>
	Friend WithEvents tms61 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms62 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms63 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms64 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms65 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms66 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms67 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms68 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms69 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms610 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tms611 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
	Friend WithEvents spinDataWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents spinDataHeight As RenlevoControls.SpinBoxNC
	''' <summary>
	''' These two items use the tsm prefix instead of tms, so a search for either prefix alone
	''' misses the other group.
	''' </summary>
	Friend WithEvents tsm21 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tsm22 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
