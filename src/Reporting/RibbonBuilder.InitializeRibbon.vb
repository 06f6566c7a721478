Namespace Reporting
Partial Module RibbonBuilder

    ''' <summary>
    ''' Prepares the procedure entries that the ribbon and the home form's buttons show, before
    ''' BuildRibbon fills the book: each entry 1 to MaxProcedureCount gets its large and medium
    ''' button image. The first commit holds none of these images, so they are blank placeholders
    ''' (the home form's buttons measure them). The catalogue's titles, help files and dialog
    ''' numbers are not in the first commit and are left unset.
    ''' </summary>
    Public Sub InitializeRibbon()
        Dim largeImage As New System.Drawing.Bitmap(32, 32)
        Dim mediumImage As New System.Drawing.Bitmap(16, 16)
        For i As Integer = 1 To GlobalSettings.MaxProcedureCount
            GlobalSettings.ProcedureEntries(i).LargeImage = largeImage
            GlobalSettings.ProcedureEntries(i).MediumImage = mediumImage
        Next
    End Sub

End Module
End Namespace
