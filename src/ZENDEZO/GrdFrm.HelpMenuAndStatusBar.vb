' Declares, within the partial GrdFrm form class, the fields for the zoom, help, tools and
' file-subset menu entries and for the status-bar labels, button and panels. Each is declared
' WithEvents, so any Handles clause in GrdFrm that names one of these fields binds to whatever
' control is currently stored in it. Each field holds Nothing until a control is assigned, and
' handlers only start receiving events from that point. Access differs by field, which decides
' whether code outside the class, or outside the assembly, can reach or replace a control.
Imports RenlevoControls

Namespace ZENDEZO

    Partial Public NotInheritable Class GrdFrm
        Inherits System.Windows.Forms.Form

#Region "1. Primary Form Menu and Buttons"
        ''' <summary>
        ''' These zoom steps are Private, so only code inside GrdFrm can read or reassign them.
        ''' </summary>
        Private WithEvents viewZoom40Item As ToolStripMenuItem
        Private WithEvents viewZoom50Item As ToolStripMenuItem
        Private WithEvents viewZoom75Item As ToolStripMenuItem
        Private WithEvents viewZoom100Item As ToolStripMenuItem
        Private WithEvents viewZoom125Item As ToolStripMenuItem
        Private WithEvents viewZoom150Item As ToolStripMenuItem
        Private WithEvents viewZoom200Item As ToolStripMenuItem
        ''' <summary>
        ''' Unlike the lower zoom steps, the 300 and 400 percent items are Friend, so any code in
        ''' the same assembly can reach them.
        ''' </summary>
        Friend WithEvents viewZoom300Item As ToolStripMenuItem
        Friend WithEvents viewZoom400Item As ToolStripMenuItem
        ''' <summary>
        ''' Public fields expose these help and tools items beyond the assembly, and assigning a new
        ''' item to one moves any Handles-bound handlers from the old item to the new one.
        ''' </summary>
        Public WithEvents Menu_Help As ToolStripMenuItem
        Public WithEvents Menu_Help_SpreadsheetHelp As ToolStripMenuItem
        Public WithEvents Menu_Help_MoreHelp As ToolStripMenuItem
        Public WithEvents Menu_Help_MoreHelp_QuickStart As ToolStripMenuItem
        Public WithEvents Menu_Help_MoreHelp_References As ToolStripMenuItem
        ''' <summary>
        ''' Separators are declared WithEvents too, so Handles clauses may name them just as they
        ''' name the menu items.
        ''' </summary>
        Friend WithEvents helpSeparator51 As ToolStripSeparator
        Public WithEvents Menu_Help_LicenseKey As ToolStripMenuItem
        Public WithEvents Menu_Help_Citation As ToolStripMenuItem
        Friend WithEvents helpContactUsItem As ToolStripMenuItem
        Friend WithEvents helpSeparator11 As ToolStripSeparator
        Public WithEvents Menu_Help_Support As ToolStripMenuItem
        Public WithEvents Menu_Help_Updates As ToolStripMenuItem
        Public WithEvents Menu_Help_PurchaseInfo As ToolStripMenuItem
        Friend WithEvents helpSeparator12 As ToolStripSeparator
        Public WithEvents Menu_Help_About As ToolStripMenuItem
        Friend WithEvents helpSeparator57 As ToolStripSeparator
        Friend WithEvents helpSeparator58 As ToolStripSeparator
        Friend WithEvents helpImportItem As ToolStripMenuItem
        Friend WithEvents helpExportItem As ToolStripMenuItem
        Friend WithEvents helpTransformationsItem As ToolStripMenuItem
        Friend WithEvents helpFiltersItem As ToolStripMenuItem
        Friend WithEvents helpSeparator59 As ToolStripSeparator
        Public WithEvents Menu_Tools As ToolStripMenuItem
        Public WithEvents P_200_MacroHome As ToolStripMenuItem
        Public WithEvents Menu_Tools_Macros_Play As ToolStripMenuItem
        Friend WithEvents viewFormulaBarItem As ToolStripMenuItem
        Friend WithEvents viewSeparator50 As ToolStripSeparator
        Friend WithEvents layoutPanel As TableLayoutPanel
        ''' <summary>
        ''' The status-bar controls are Friend, so other code in the assembly can update them
        ''' directly.
        ''' </summary>
        Friend WithEvents statusRowLabel As LabelNC
        Friend WithEvents statusColumnLabel As LabelNC
        Friend WithEvents statusRecalcAllButton As ButtonOrange
        Friend WithEvents panel18 As PanelNC
        Friend WithEvents panel19 As PanelNC
        Friend WithEvents panel20 As PanelNC
        Friend WithEvents panel1 As PanelNC
        Friend WithEvents panel4 As PanelNC
        Friend WithEvents panel7 As PanelNC
        Friend WithEvents statusGroupByTransSepPanel As PanelNC
        Friend WithEvents panel22 As PanelNC
        Friend WithEvents panel23 As PanelNC
        Friend WithEvents statusTransCommentsSepPanel As PanelNC
        Friend WithEvents panel24 As PanelNC
        Friend WithEvents panel27 As PanelNC
        Friend WithEvents statusFilterGroupBySepPanel As PanelNC
        Friend WithEvents panel25 As PanelNC
        Friend WithEvents panel26 As PanelNC
        ''' <summary>
        ''' The subset save and export entries follow the same Friend WithEvents pattern as the
        ''' status-bar controls.
        ''' </summary>
        Friend WithEvents fileSaveSubsetItem As ToolStripMenuItem
        Friend WithEvents fileSeparator62 As ToolStripSeparator
        Friend WithEvents fileExportSubsetMenu As ToolStripMenuItem
#End Region

    End Class

End Namespace
