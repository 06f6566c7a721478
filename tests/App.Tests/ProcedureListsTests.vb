''' <summary>
''' A procedure window's checked list (a field of type 102, which PanelLoader.PopulatePanel fills
''' through PanelFrm.LoadComboList): its items are the entry of the update notes that the field
''' names, set in as many columns as fit the list's width.
''' </summary>
Public Class ProcedureListsTests

    <Fact>
    Public Sub CheckedListWithAnItemWiderThanTheListTakesOneColumn()
        Dim saved() As String = GlobalSettings.UpdateNotes
        ReDim GlobalSettings.UpdateNotes(7)
        ' The blank store's separator is empty, so the entry is one item.
        GlobalSettings.UpdateNotes(7) = "An item wider than its list"
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(1)
        ReDim panel.CheckedListbox1(1)
        panel.CheckedListbox1(1) = New System.Windows.Forms.CheckedListBox With {.Width = 40}
        panel.PanelObjects(1).ComboList = 7
        Try
            panel.LoadComboList(1, "")
            Assert.Equal({"An item wider than its list"}, panel.CheckedListbox1(1).Items.Cast(Of String)())
            Assert.Equal(40 - ImageFactory.GetScaled(2), panel.CheckedListbox1(1).ColumnWidth)
        Finally
            GlobalSettings.UpdateNotes = saved
            panel.CheckedListbox1(1).Dispose()
            panel.Dispose()
        End Try
    End Sub

End Class
