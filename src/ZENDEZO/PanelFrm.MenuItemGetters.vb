Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm

    ''' <summary>
    ''' Loads the saved procedure settings (the macro named in the current sheet settings) into
    ''' this open procedure window, LoadMacro. The favourites menus call it under this name.
    ''' </summary>
    Public Sub LoadProcs()
        LoadMacro()
    End Sub

    ''' <summary>The Help, Getting Started menu item.</summary>
    Friend Function GetMenuItem9() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_GettingStartedWindow
    End Function

    ''' <summary>The Help, Videos, Getting Started menu item.</summary>
    Friend Function GetMenuItem7() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_GettingStarted
    End Function

    ''' <summary>The Help, Videos, All Videos menu item.</summary>
    Friend Function GetMenuItem8() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_AllVideos
    End Function

    ''' <summary>The Help item whose Tag holds the procedure's Instructions target.</summary>
    Friend Function GetExamplesMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return MenuItem3
    End Function

    ''' <summary>The Help, Videos, graphics introduction menu item.</summary>
    Friend Function GetChartsMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_GraphicsIntroduction
    End Function

    ''' <summary>The Help, Videos, plot fills, colors and gradients menu item.</summary>
    Friend Function GetTablesMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_PlotFillsColorsGradients
    End Function

    ''' <summary>The Help, Videos, plot axes and grid lines menu item.</summary>
    Friend Function GetFormulasMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_PlotAxesGridLines
    End Function

    ''' <summary>The Help, Videos, plot groups and symbols menu item.</summary>
    Friend Function GetDataImportMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_PlotGroupsSymbols
    End Function

    ''' <summary>The Help, Videos, plot legends menu item.</summary>
    Friend Function GetScriptingMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_PlotLegends
    End Function

    ''' <summary>The Help, Videos, plot titles and labels menu item.</summary>
    Friend Function GetMacrosMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_PlotTitlesLabels
    End Function

End Class
End Namespace
