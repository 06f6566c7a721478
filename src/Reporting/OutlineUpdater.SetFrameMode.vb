Namespace Reporting
    Partial Module OutlineUpdater

        ''' <summary>
        ''' Rebuilds one of the three procedure lists of a window (the data window, the home form, a
        ''' procedure window or a report window), reached late-bound by name like ApplyFrameState:
        ''' Default fills FavoritesList from SingleIndexBuffer, Primary fills RecentList from
        ''' ColorIndexes, and Secondary fills CurrentsList from MarkerStyleIndexes. Element 0 of each
        ''' buffer holds the count. The Procs_Favorites and Procs_Recent menus show the first two
        ''' lists as their drop-downs. The lists are rebuilt whole on every call, so the first fill
        ''' (firstFill True, from AttachMenuHandlers) and a later refresh take the same way.
        ''' </summary>
        Public Sub SetFrameMode(ByVal mode As RefMode, ByVal frm As Object, ByVal firstFill As Boolean)

            ' The last and active report windows are passed unchecked and may not exist yet.
            If frm Is Nothing Then Exit Sub
            Dim list As ContextMenuStrip
            Dim entries() As Integer
            Dim onClick As EventHandler
            Select Case mode
                Case RefMode.Primary
                    list = CType(frm.RecentList, ContextMenuStrip)
                    entries = GlobalSettings.ColorIndexes
                    onClick = AddressOf HelpMenuHandlers.OnRecentMenuClicked
                Case RefMode.Secondary
                    list = CType(frm.CurrentsList, ContextMenuStrip)
                    entries = GlobalSettings.MarkerStyleIndexes
                    onClick = AddressOf HelpMenuHandlers.OnFavoriteItemClicked
                Case Else
                    list = CType(frm.FavoritesList, ContextMenuStrip)
                    entries = GlobalSettings.SingleIndexBuffer
                    onClick = AddressOf HelpMenuHandlers.OnFavoriteMenuClicked
            End Select

            list.Items.Clear()
            ' The Tag carries the procedure number that the click handlers open.
            For i As Integer = 1 To entries(0)
                Dim item As New ToolStripMenuItem(GlobalSettings.ProcedureEntries(entries(i)).Title)
                item.Tag = entries(i)
                AddHandler item.Click, onClick
                list.Items.Add(item)
            Next i

        End Sub

    End Module
End Namespace
