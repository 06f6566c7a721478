Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents separatorMenuItem7 As ToolStripSeparator
    Friend WithEvents separatorMenuItem9 As ToolStripSeparator
    Friend WithEvents menuEditFont As ToolStripMenuItem
    Friend WithEvents separatorMenuItem10 As ToolStripSeparator
    Private WithEvents separator4 As ToolStripSeparator
    Private WithEvents separator6 As ToolStripSeparator
    Friend WithEvents separatorMenuItem8 As ToolStripSeparator
    Friend WithEvents separatorMenuItem11 As ToolStripSeparator
    Friend WithEvents separator3 As ToolStripSeparator
    Private WithEvents separator7 As ToolStripSeparator
    Private WithEvents separator8 As ToolStripSeparator
    Friend WithEvents separator9 As ToolStripSeparator
    Private WithEvents contextMenuEditDelete As ToolStripMenuItem
    Private WithEvents separator10 As ToolStripSeparator
    Private WithEvents contextMenuEditFind As ToolStripMenuItem
    Friend WithEvents separatorMenuItem12 As ToolStripSeparator
    Public WithEvents Menu_Tools As ToolStripMenuItem
    Public WithEvents Menu_Tools_Calculators As ToolStripMenuItem
    Public WithEvents P_072_ProbCalc As ToolStripMenuItem
    Friend WithEvents separatorMenuItem71 As ToolStripSeparator
    Public WithEvents P_138_ChiSquareESCalc As ToolStripMenuItem
    Public WithEvents P_144_ORPropCalc As ToolStripMenuItem
    Public WithEvents P_137_SDCalc As ToolStripMenuItem
    Friend WithEvents menuToolsSurvParmConvTool As ToolStripMenuItem
End Class
End Namespace
