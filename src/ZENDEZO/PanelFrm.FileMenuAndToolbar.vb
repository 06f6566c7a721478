' Declares the field for each menu item, toolbar button and layout panel on this form. As a
' partial class, these fields join the form's other partial declarations in one type. Every field
' is WithEvents, so any Handles clause in the class follows whichever instance the field currently
' holds.
Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    'Control Declarations
    'Main Menu
    Friend WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend limits these fields to this assembly. Each field is Nothing until an instance is
    ''' assigned, and Handles-bound handlers fire only after that assignment.
    ''' </summary>
    Friend WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileSaveSettingsToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRunRunProc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents separator57 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSaveSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents btnNewSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents btnSpreadsheet As RenlevoControls.ButtonOrange
    Friend WithEvents btnPassHome As RenlevoControls.ButtonOrange
    Friend WithEvents btnOutputWindow As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' The menu strip and the two drop-down buttons below are Public, so code outside the assembly
    ''' can reach them, unlike the Friend fields.
    ''' </summary>
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuHelpGuideMe As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents RecentButton As RenlevoControls.DropDownButtonOrange
    Public WithEvents FavoritesButton As RenlevoControls.DropDownButtonOrange
    Friend WithEvents btnOutputCollection As RenlevoControls.ButtonOrange
    Friend WithEvents panelSeparatorTop As RenlevoControls.PanelNC
    Friend WithEvents btnOpenSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents panelProcTabs As RenlevoControls.PanelNC
    Friend WithEvents panelTabControlBack As RenlevoControls.PanelNC
    Friend WithEvents panelTabSectionBack As RenlevoControls.PanelNC
    Friend WithEvents panelCurvedTabsLightGrayBack As RenlevoControls.PanelCurvedNC
    Friend WithEvents panelLeftBottom As RenlevoControls.PanelNC
    ''' <summary>
    ''' Declaration order does not set z-order or docking; that depends on the order in which
    ''' controls are added to their parents.
    ''' </summary>
    Friend WithEvents panelWingLineCover As RenlevoControls.PanelNC

End Class
End Namespace
