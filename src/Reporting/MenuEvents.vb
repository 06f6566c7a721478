Namespace Reporting
    ''' <summary>
    ''' The menu families the data window wires its menu leaves by (GrdFrm.AttachClickHandlers),
    ''' and the shared attach for the family whose handler lives outside the form.
    ''' </summary>
    Module MenuEvents

        Public Enum MenuClickKind
            FileMenu
            EditMenu
            DataMenu
            AnalysisMenu
            SharedHelp
            HelpMenu
            ContextMenu
            Toolbar
            StatusStrip
            TabPage
            NoHandler
        End Enum

        ''' <summary>
        ''' Attaches the shared click handler of kind to ctl: a SharedHelp item opens the procedure
        ''' its Name carries, through HelpMenuHandlers.OnMenuItemClicked.
        ''' </summary>
        Public Sub AddHandlerForControlActal(ByVal ctl As ToolStripItem, ByVal kind As MenuClickKind)
            If kind = MenuClickKind.SharedHelp Then
                AddHandler ctl.Click, AddressOf HelpMenuHandlers.OnMenuItemClicked
            End If
        End Sub

    End Module
End Namespace
