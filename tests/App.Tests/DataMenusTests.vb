''' <summary>
''' The data window's menus as a user finds them in its menu bar: the window's Load (raised as showing
''' the window raises it) wires the File, Edit, View, Data and context menus in InitializeMenus and
''' then stops at the hidden-store wall in HelpMenuHandlers.AttachMenuHandlers (the indexed
''' property named by string 515877), so the tests begin behind that wall.
''' </summary>
Public Class DataMenusTests

    ''' <summary>
    ''' Data > Sort opens the sort dialog; the user picks variable 1 as the first key and Descending,
    ''' then Ascending, and presses OK: the rows of both variables come out in that order.
    ''' </summary>
    <Fact>
    Public Sub DataSortSortsTheSheetInTheChosenOrder()
        Dim grd As ZENDEZO.GrdFrm = LoadedDataWindow()
        Try
            For r As Integer = 0 To 4
                grd.Sheet.SetValue(r, 0, CDbl({3, 1, 5, 2, 4}(r)))
                grd.Sheet.SetValue(r, 1, {"c", "a", "e", "b", "d"}(r))
            Next
            Dim sortItem As System.Windows.Forms.ToolStripItem = grd.Menu_Data.DropDownItems.Find("Menu_Data_Sort", False).Single()
            Assert.Contains(grd.Menu_Data, grd.MainMenu.Items.Cast(Of System.Windows.Forms.ToolStripItem)())

            SortByVariable1(AddressOf sortItem.PerformClick, False)
            Assert.Equal({5.0, 4.0, 3.0, 2.0, 1.0}, Enumerable.Range(0, 5).Select(Function(r) CDbl(grd.Sheet.GetValue(r, 0))))
            Assert.Equal({"e", "d", "c", "b", "a"}, Enumerable.Range(0, 5).Select(Function(r) CStr(grd.Sheet.GetValue(r, 1))))

            SortByVariable1(AddressOf sortItem.PerformClick, True)
            Assert.Equal({1.0, 2.0, 3.0, 4.0, 5.0}, Enumerable.Range(0, 5).Select(Function(r) CDbl(grd.Sheet.GetValue(r, 0))))
            Assert.Equal({"a", "b", "c", "d", "e"}, Enumerable.Range(0, 5).Select(Function(r) CStr(grd.Sheet.GetValue(r, 1))))
        Finally
            grd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' View > Show value labels, the View menu's item that DispatchMenuClick toggles: the data window
    ''' shows value labels in place of values (DecimalSeparatorIndex 1) and the item is ticked, and a
    ''' second click turns both off.
    ''' </summary>
    <Fact>
    Public Sub ViewShowValueLabelsTogglesTheLabelsAndItsTick()
        Dim grd As ZENDEZO.GrdFrm = LoadedDataWindow()
        Dim saved As Integer = GlobalSettings.DecimalSeparatorIndex
        Try
            GlobalSettings.DecimalSeparatorIndex = 0
            Dim item As System.Windows.Forms.ToolStripMenuItem = grd.Menu_View.DropDownItems.OfType(Of System.Windows.Forms.ToolStripMenuItem)().Single(Function(i) i.Name = "Menu_View_ShowValueLabels")
            item.PerformClick()
            Assert.Equal(1, GlobalSettings.DecimalSeparatorIndex)
            Assert.True(item.Checked)
            item.PerformClick()
            Assert.Equal(0, GlobalSettings.DecimalSeparatorIndex)
            Assert.False(item.Checked)
        Finally
            GlobalSettings.DecimalSeparatorIndex = saved
            grd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The user types 150 into the zoom box and presses Enter: the sheet is shown at 150%, and View >
    ''' Zoom, on opening, ticks its 150% item alone (OnZoomKeyPress, UpdateZoomMenuChecks).
    ''' </summary>
    <Fact>
    Public Sub ZoomTypedInTheZoomBoxZoomsTheSheetAndIsTickedInViewZoom()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Try
            grd.GetComboBoxMain().Text = "150"
            ProcedureRun.RaiseControlEvent(grd.GetComboBoxMain(), "OnKeyPress", New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            Assert.Equal(1.5F, grd.PreviewSpread.ZoomFactor)

            grd.Menu_View.ShowDropDown()
            grd.Menu_View_Zoom.ShowDropDown()
            Assert.True(grd.Menu_View_Zoom_150.Checked)
            Assert.False(grd.Menu_View_Zoom_100.Checked)
        Finally
            grd.Menu_View.HideDropDown()
            grd.GetComboBoxMain().Text = "100"
            ProcedureRun.RaiseControlEvent(grd.GetComboBoxMain(), "OnKeyPress", New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
        End Try
    End Sub

    ''' <summary>
    ''' The grid's context menu, Transformations > Auto-recalculate: automatic recalculation is
    ''' ticked there and in Data > Transformations, and Recalculate all is offered no more; a second
    ''' click turns it off again.
    ''' </summary>
    <Fact>
    Public Sub ContextAutoRecalculateTicksItInTheContextAndDataMenus()
        Dim grd As ZENDEZO.GrdFrm = LoadedDataWindow()
        Try
            Dim transformations = CType(grd.Context_Edit.Items("Context_Edit_Transformations"), System.Windows.Forms.ToolStripMenuItem)
            Dim item = CType(transformations.DropDownItems("Context_Edit_Transformations_Autorecalc"), System.Windows.Forms.ToolStripMenuItem)
            Dim wasOn As Boolean = grd.Menu_Data_Transformations_AutoRecalc.Checked
            item.PerformClick()
            Assert.NotEqual(wasOn, grd.Menu_Data_Transformations_AutoRecalc.Checked)
            Assert.Equal(grd.Menu_Data_Transformations_AutoRecalc.Checked, item.Checked)
            Assert.Equal(wasOn, grd.Menu_Data_Transformations_RecalcAll.Enabled)
            item.PerformClick()
            Assert.Equal(wasOn, grd.Menu_Data_Transformations_AutoRecalc.Checked)
        Finally
            grd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar's Sort button opens the same sort dialog as Data > Sort (OnToolbarButtonClick).
    ''' </summary>
    <Fact>
    Public Sub TheToolbarSortButtonSortsTheSheet()
        Dim grd As ZENDEZO.GrdFrm = LoadedDataWindow()
        Try
            For r As Integer = 0 To 2
                grd.Sheet.SetValue(r, 0, CDbl({2, 3, 1}(r)))
            Next
            SortByVariable1(Sub() ProcedureRun.RaiseControlEvent(grd.Btn_Sort, "OnClick", EventArgs.Empty), False)
            Assert.Equal({3.0, 2.0, 1.0}, Enumerable.Range(0, 3).Select(Function(r) CDbl(grd.Sheet.GetValue(r, 0))))
        Finally
            grd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The data window with a new data file (ProcedureRun.NewDataFile), its Load run as far as the
    ''' hidden-store wall.
    ''' </summary>
    Friend Shared Function LoadedDataWindow() As ZENDEZO.GrdFrm
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Try
            GetType(System.Windows.Forms.Form).GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grd, {EventArgs.Empty})
        Catch wall As TargetInvocationException When TypeOf wall.InnerException Is MissingMemberException
        End Try
        grd.GrdFrmLoadedFlag = True
        Return grd
    End Function

    ''' <summary>Clicks Sort; in the dialog the user picks variable 1 and an order and presses OK.</summary>
    Private Shared Sub SortByVariable1(ByVal clickSort As Action, ByVal ascending As Boolean)
        Dim dialog As ZENDEZO.SpreadSortFrm = AppHost.Forms.SortSheetDlg
        AddHandler dialog.Shown,
            Sub()
                dialog.SortVar0ComboBox.SelectedIndex = 1
                dialog.Var1AscendingRadio.Checked = ascending
                dialog.Var1DescendingRadio.Checked = Not ascending
                dialog.OkButton.PerformClick()
            End Sub
        clickSort()
    End Sub

End Class
