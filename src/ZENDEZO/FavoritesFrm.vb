' Lets the user choose and order favorite procedures, stored in GlobalSettings.SingleIndexBuffer
' as a count in slot 0 followed by indexes into GlobalSettings.ProcedureEntries. On load the
' favorites list is filled from that buffer and the procedure list from every named entry. The
' user then adds, removes and reorders names in the list box, which holds only names. OK maps the
' names back to indexes and reloads the outline, while Cancel leaves the buffer untouched.
Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class FavoritesFrm
    Public ProcNum() As Integer

    Private Sub FavoritesFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim n As Integer
        ImageFactory.FormatForRENLEVO(Me, True)

        AddtoFavsBtn.Image = ImageFactory.ResizeImage(AddtoFavsBtn.Image, 1.0, True)
        With SplitContainer1
            .Panel1MinSize = ImageFactory.[Get](160)
            .SplitterDistance = ImageFactory.[Get](242)
        End With

        ' If slot 0 holds 0, this loop never runs and the favorites list starts empty.
        For n = 1 To GlobalSettings.SingleIndexBuffer(0)
            ' Indexes 55 and 59 are never listed, and OK rebuilds the buffer from the list alone,
            ' so saving drops them.
            If GlobalSettings.SingleIndexBuffer(n) = 55 Or GlobalSettings.SingleIndexBuffer(n) = 59 Then Continue For
            If GlobalSettings.ProcedureEntries(GlobalSettings.SingleIndexBuffer(n)).Name IsNot Nothing Then FavoritesListBox.Items.Add(GlobalSettings.ProcedureEntries(GlobalSettings.SingleIndexBuffer(n)).Name)
        Next
        For n = 1 To GlobalSettings.MaxProcedureCount
            If GlobalSettings.ProcedureEntries(n).Name IsNot Nothing Then
                ProcedureListBox.Items.Add(GlobalSettings.ProcedureEntries(n).Name)
            End If
        Next

        ' Only the procedure list is sorted alphabetically; favorites keep their stored order.
        ProcedureListBox.Sorted = True
    End Sub

    Private Sub BtnMoveBottom_Click(sender As Object, e As EventArgs) Handles BtnMoveBottom.Click
        ' MoveListItem takes a direction code: 3 bottom, 2 top, 1 up, 0 down. Its result is
        ' ignored.
        Dim nResult As Object = ChartHelpers.MoveListItem(FavoritesListBox, FavoritesListBox.SelectedIndex, 3)
    End Sub

    Private Sub BtnMoveTop_Click(sender As Object, e As EventArgs) Handles BtnMoveTop.Click
        Dim nResult As Object = ChartHelpers.MoveListItem(FavoritesListBox, FavoritesListBox.SelectedIndex, 2)
    End Sub

    Private Sub BtnMoveUp_Click(sender As Object, e As EventArgs) Handles BtnMoveUp.Click
        Dim nResult As Object = ChartHelpers.MoveListItem(FavoritesListBox, FavoritesListBox.SelectedIndex, 1)
    End Sub

    Private Sub BtnMoveDown_Click(sender As Object, e As EventArgs) Handles BtnMoveDown.Click
        Dim nResult As Object = ChartHelpers.MoveListItem(FavoritesListBox, FavoritesListBox.SelectedIndex, 0)
    End Sub

    Private Sub RemoveButton_Click(sender As Object, e As EventArgs) Handles RemoveButton.Click
        Dim nProcNum As Integer = FavoritesListBox.SelectedIndex
        If nProcNum <> -1 Then
            FavoritesListBox.Items.Remove(FavoritesListBox.Items(nProcNum))
            ' The selection stays at the removed position, which now holds the next item. Removing
            ' index 2 of three items leaves two, so the selection becomes index 1.
            If FavoritesListBox.Items.Count > 0 Then
                If FavoritesListBox.Items.Count > nProcNum Then
                    FavoritesListBox.SelectedIndex = nProcNum
                Else
                    FavoritesListBox.SelectedIndex = FavoritesListBox.Items.Count - 1
                End If
            End If
        End If
    End Sub

    Private Sub FavoritesListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FavoritesListBox.SelectedIndexChanged
        BtnMoveUp.Enabled = True
        BtnMoveDown.Enabled = True

        If (FavoritesListBox.SelectedIndex = 0) Then
            BtnMoveUp.Enabled = False
        End If
        ' When nothing is selected in an empty list, both sides are -1, so Move Down is disabled.
        If (FavoritesListBox.SelectedIndex = FavoritesListBox.Items.Count - 1) Then
            BtnMoveDown.Enabled = False
        End If
    End Sub


    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        'Set ProcCount
        GlobalSettings.SingleIndexBuffer(0) = FavoritesListBox.Items.Count

        ' Preserve keeps the old values while the buffer is resized to count plus one slots. The
        ' loop below then overwrites slots 1 to count.
        ReDim Preserve GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer(0))

        'Set Proc names
        For n = 0 To FavoritesListBox.Items.Count - 1
            For i As Integer = 1 To GlobalSettings.MaxProcedureCount
                ' No Exit For follows a match, so with duplicate names the highest matching index
                ' wins. A name with no match leaves its slot unchanged.
                If FavoritesListBox.Items.Item(n) = GlobalSettings.ProcedureEntries(i).Name Then
                    GlobalSettings.SingleIndexBuffer(n + 1) = i
                End If
            Next
        Next

        OutlineUpdater.LoadOutline()
        Close()
    End Sub
    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Close()
    End Sub

    Friend Sub ShowFavoritesDialog()
        Dim nResult As DialogResult = ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Double-click and the add button share this handler. It adds the selected name only if an
    ''' equal string is not already a favorite.
    ''' </summary>
    Private Sub ProcedureListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProcedureListBox.DoubleClick, AddtoFavsBtn.Click
        Dim bAlreadyOnList As Boolean = False
        If ProcedureListBox.SelectedIndex <> -1 Then
            For Each strItem As String In FavoritesListBox.Items
                If strItem = ProcedureListBox.SelectedItem Then
                    bAlreadyOnList = True
                    Exit For
                End If
            Next
            If Not (bAlreadyOnList) Then
                FavoritesListBox.Items.Add(ProcedureListBox.SelectedItem)
            End If
        End If
    End Sub

End Class
End Namespace
