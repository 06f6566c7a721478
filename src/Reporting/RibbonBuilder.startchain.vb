Namespace Reporting
Partial Module RibbonBuilder

    ''' <summary>
    ''' The start calls this just before BuildRibbon fills GlobalSettings.CurrentPanelState.
    ''' BuildRibbon sizes and fills the book itself, and GlobalSettings.ProcedureEntries is sized
    ''' where it is declared, so nothing is left to prepare here. The procedure catalogue that the
    ''' ribbon lists (each entry's titles, help files and dialog numbers) is not in the first
    ''' commit, and this routine does not make one up.
    ''' </summary>
    Public Sub InitializeRibbon()
    End Sub

End Module
End Namespace
