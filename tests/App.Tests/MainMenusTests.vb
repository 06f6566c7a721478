''' <summary>
''' Recording a procedure among the favourites rebuilds the data window's favourites menu, which
''' OutlineUpdater reaches late bound by name. The procedure window's View and Data menus show and
''' fold its help center and show the data window's filter.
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

    ''' <summary>
    ''' The procedure window's example dialog (ExampleLoadFrm with the procedure's number) lists the
    ''' files of that procedure's folder and, on OK, hands back the full name of the one picked.
    ''' </summary>
    <Fact>
    Public Sub ProcedureExampleDialogReturnsThePickedFile()
        Dim saved As String = GlobalSettings.ImportFileName
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "7"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "7", "7 example.txt"), "")
        GlobalSettings.ImportFileName = folder
        Dim dialog As New ZENDEZO.ExampleLoadFrm(7)
        Try
            dialog.Show()
            dialog.OkButton.PerformClick()
            Assert.True(IO.File.Exists(dialog.SelectedSettingsName))
        Finally
            dialog.Dispose()
            GlobalSettings.ImportFileName = saved
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The procedure window's View > Help center (the item whose check SetSplitPanelState keeps)
    ''' opens the help center beside the panel and ticks itself; a second click folds it away.
    ''' </summary>
    <Fact>
    Public Sub ProcedureWindowViewHelpCenterOpensAndFoldsTheHelpCenter()
        Dim panel As ZENDEZO.PanelFrm = LoadedProcedureWindow()
        Try
            Dim helpCenter As System.Windows.Forms.ToolStripMenuItem = panel.MenuItem04
            Assert.Contains(helpCenter, panel.ViewToolStripMenuItem.DropDownItems.Cast(Of System.Windows.Forms.ToolStripItem)())
            helpCenter.PerformClick()
            Assert.False(panel.GetSplitContainer1().Panel1Collapsed)
            Assert.True(helpCenter.Checked)
            helpCenter.PerformClick()
            Assert.True(panel.GetSplitContainer1().Panel1Collapsed)
            Assert.False(helpCenter.Checked)
        Finally
            panel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The procedure window's Data menu shows, as it opens, whether the data window's filter is on:
    ''' Filter > Activate is ticked and Hide rows can be chosen only while it is.
    ''' </summary>
    <Fact>
    Public Sub ProcedureWindowDataMenuShowsTheDataWindowFilter()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Dim panel As ZENDEZO.PanelFrm = LoadedProcedureWindow()
        Try
            ' The data window's Data > Filter > Activate, the call both windows' filter items make.
            grd.FilterSubs(2, grd)
            panel.Menu_Data.ShowDropDown()
            Assert.True(panel.MenuItem60.Checked)
            Assert.True(panel.Menu_Data_Filter_HideRows.Enabled)
            panel.Menu_Data.HideDropDown()

            grd.FilterSubs(2, grd)
            panel.Menu_Data.ShowDropDown()
            Assert.False(panel.MenuItem60.Checked)
            Assert.False(panel.Menu_Data_Filter_HideRows.Enabled)
            panel.Menu_Data.HideDropDown()
        Finally
            panel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A procedure window (the two-sample t test's, 414) with its Load run as far as it goes: InitializeMenus
    ''' attaches the File items, then stops in PanelLoader.LoadPanelNames at the recent-list count whose
    ''' default is kept in the blank string store, so the Run and Data items it attaches after that stay
    ''' behind that wall.
    ''' </summary>
    Private Shared Function LoadedProcedureWindow() As ZENDEZO.PanelFrm
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(156)
        panel.ProcIdNum = 414
        Try
            GetType(System.Windows.Forms.Form).GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(panel, {EventArgs.Empty})
        Catch wall As TargetInvocationException When TypeOf wall.InnerException Is InvalidCastException
        End Try
        Return panel
    End Function

End Class
