''' <summary>
''' Recording a procedure among the favourites rebuilds the data window's favourites menu, which
''' OutlineUpdater reaches late bound by name.
''' </summary>
Public Class MainMenusTests

    <Fact>
    Public Sub FavouritesMenuOfTheDataWindowListsTheRecordedProcedures()
        Dim saved() As Integer = GlobalSettings.SingleIndexBuffer
        Dim titles() As String = {GlobalSettings.ProcedureEntries(5).Title, GlobalSettings.ProcedureEntries(9).Title}
        ' Element 0 holds the count: procedures 5 and 9 are the two favourites.
        GlobalSettings.SingleIndexBuffer = {2, 5, 9}
        GlobalSettings.ProcedureEntries(5).Title = "Five"
        GlobalSettings.ProcedureEntries(9).Title = "Nine"
        Dim grd As New ZENDEZO.GrdFrm()
        Try
            OutlineUpdater.SetFrameMode(OutlineUpdater.RefMode.Default, grd, False)
            Dim items = grd.FavoritesList.Items.Cast(Of System.Windows.Forms.ToolStripItem)().ToList()
            Assert.Equal({"Five", "Nine"}, items.Select(Function(i) i.Text))
            Assert.Equal({5, 9}, items.Select(Function(i) CInt(i.Tag)))
        Finally
            GlobalSettings.SingleIndexBuffer = saved
            GlobalSettings.ProcedureEntries(5).Title = titles(0) : GlobalSettings.ProcedureEntries(9).Title = titles(1)
            grd.Dispose()
        End Try
    End Sub

End Class
