' Declares the form's legend frame, fill and transparency controls plus nine menu items as Friend
' WithEvents fields, so methods of this class can bind to their events through Handles clauses.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a different object to any WithEvents field moves its Handles-bound handlers from
    ''' the old object to the new one.
    ''' </summary>
    Friend WithEvents spinIntTransparency As SpinBoxNC
    Friend WithEvents spinBgTransparency As SpinBoxNC
    Friend WithEvents checkLegendFrame As CheckBoxNC
    Friend WithEvents btnLegendFrame As SplitButton
    Friend WithEvents spinLegendTransparency As SpinBoxNC
    Friend WithEvents btnLegendFill As SplitButton
    Friend WithEvents checkLegendFill As CheckBoxNC
    ''' <summary>
    ''' Each of these nine items is a separate field, so a handler must list each one it serves in
    ''' its Handles clause.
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
End Class
End Namespace
