' Handles the events of a variable-selection form with two list boxes and a spread sheet whose
' columns correspond to list entries. Selection changes in either list are pushed into the sheet's
' selection model, and the sheet is scrolled to keep the affected column in view. For the second
' list this happens while each item is owner-drawn. Reorder buttons pass a mode number to
' ChartHelpers.MoveSelectedItems, and menu handlers toggle view flags or global settings, then
' rebuild or repaint the lists. IsDisabled and IsUpdating are shared guards: handlers set
' IsDisabled around reorders and sorts so selection events raised meanwhile do not write into the
' sheet.
Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
    Inherits Form

#Region " Variables"

#End Region

#Region "List events"


    ''' <summary>
    ''' Once initialized, it clears WasDeselected and, unless disabled or adding variables,
    ''' refreshes the buttons and mirrors this list's selection into the sheet; before that it
    ''' enables the main menu only while at least one item is selected.
    ''' </summary>
    Private Sub ListSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectionListBox.SelectedIndexChanged

        If IsInitialized Then
            WasDeselected = False
            If Not IsDisabled And Not _isAddingVars Then
                UpdateButtonLayout()
                SyncSelectionModel(SelectionListBox)
            End If
        Else
            MainMenu().Enabled = SelectionListBox.SelectedItems.Count > 0
            ' ApplyMenuItem copies MainMenu's state, so both follow the same selected-item count.
            ApplyMenuItem().Enabled = MainMenu().Enabled
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the first list calls FocusSelected once initialized; before that it behaves
    ''' like a click on SecondaryButton.
    ''' </summary>
    Private Sub OnActionButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles SelectionListBox.DoubleClick

        If IsInitialized Then
            FocusSelected()
        Else
            SecondaryButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the first list is resized; paging is recalculated only while the preview is open,
    ''' passing False where the column-count handlers pass True.
    ''' </summary>
    Private Sub OnZoomReset(ByVal sender As Object, ByVal e As EventArgs) Handles SelectionListBox.Resize

        If _isPreviewOpen Then
            RecalculatePaging(False)
        End If
    End Sub

    ''' <summary>
    ''' Clears the second list's selection unless IsDisabled is set.
    ''' </summary>
    Private Sub OnClearSelectionClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsDisabled Then
            SecondaryListBox.ClearSelected()
        End If
    End Sub

    ''' <summary>
    ''' Owner-draws one item of the second list and, as a side effect, keeps the sheet's column
    ''' selection in step with that item's selected state, skipping all syncing while IsDisabled or
    ''' IsUpdating is set.
    ''' </summary>
    Private Sub DrawSecondaryListItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles SecondaryListBox.DrawItem


        ' An index below zero has no item text to draw.
        If e.Index < 0 Then Exit Sub

        e.DrawBackground()
        e.DrawFocusRectangle()

        Dim sngRectWidth As Single
        Dim sText As String
        Dim iColIndex As Integer
        Dim bSelected As Boolean
        Dim iIndex1 As Integer
        Dim brText As New SolidBrush(Color.Black)  ' Create brush object to draw text
        Dim fntItem As Font = e.Font
        sText = CStr(SecondaryListBox.Items(e.Index))  'item text
        Dim img As Image = Nothing
        Dim rect As Rectangle
        ' The sheet column is the item's position in ItemKeys minus one; text found at ItemKeys(5)
        ' maps to column 4.
        Dim iIndex As Integer = Array.IndexOf(ItemKeys, sText) - 1
        iColIndex = GetTopItemIndex(SecondaryListBox)
        bSelected = ((e.State And DrawItemState.Selected) = DrawItemState.Selected)
        Dim sngWidth As Single
        Dim sngLeft As Single
        Dim sName As String
        Dim sStr As String
        Dim iBitIndex As Integer
        Dim sngRectLeft As Single
        Dim sngTop As Single
        Dim sngSData As Single

        If bSelected Then

            If brText.Color = Color.Black Then
                'makes text readable when selected
                brText.Color = Color.White
            End If

            ' A selected item drawn while the first list lacks focus adds its column to the sheet
            ' selection if missing; a single range is centred, otherwise the view scrolls only
            ' enough to keep one neighbouring column visible.
            If Not IsUpdating Then
                If Not SelectionListBox.Focused And Not IsDisabled Then
                    If Not SelectionSheet.Models.Selection.IsSelected(0, iIndex) Then
                        ProcDataHelpers.SelectSheetRange(SelectionSheet, -1, iIndex, -1, 1)
                        If SelectionSheet.Models.Selection.Count = 1 Then
                            ScrollToColumn(iIndex, HorizontalPosition.Center)
                        Else
                            ' Example: column 10 with viewport left column 10 gives 9 < 10, so
                            ' column 9 is scrolled to the left edge.
                            If iIndex - 1 < SpreadSheet.GetViewportLeftColumn(0) Then
                                ScrollToColumn(iIndex - 1, HorizontalPosition.Left)
                            End If
                            ' Example: column 10 with viewport right column 11 gives 12 > 11, so
                            ' column 11 is scrolled to the right edge.
                            If iIndex + 2 > SpreadSheet.GetViewportRightColumn(0) Then
                                ScrollToColumn(iIndex + 1, HorizontalPosition.Right)
                            End If
                        End If
                    Else
                        ' An already selected column is recentred only when it is the sole range
                        ' and a deselection has happened since the last SelectedIndexChanged reset
                        ' WasDeselected.
                        If SelectionSheet.Models.Selection.Count = 1 And WasDeselected Then
                            ScrollToColumn(iIndex, HorizontalPosition.Center)
                        End If
                    End If
                End If
            End If

        Else   'Not selected

            ' An unselected item whose column is still selected in the sheet has that column
            ' removed, and WasDeselected records it for later recentring.
            If Not SelectionListBox.Focused And Not IsDisabled And Not IsUpdating Then
                If SelectionSheet.Models.Selection.IsSelected(0, iIndex) Then
                    SelectionSheet.Models.Selection.RemoveSelection(-1, iIndex, -1, 1)
                    WasDeselected = True
                End If
            End If
        End If

        ' When the list's top item changes, for example after scrolling, the sheet scrolls so the
        ' matching column sits at the left edge.
        If LastHighlightedIndex <> iColIndex And Not IsDisabled And Not IsUpdating Then
            LastHighlightedIndex = iColIndex
            ScrollToColumn(iColIndex, HorizontalPosition.Left)
        End If

        iIndex1 = 0
        ' Items containing the marker string from entry 195739 get BlankIcon and all others get
        ' NormalIcon; the marker itself is stripped from the drawn name below.
        If InStr(sText, StringTable.ReadString(195739)) = 0 Then
            iIndex1 = 1
        Else
            iIndex1 = 0
        End If

        Select Case iIndex1
            Case 0
                img = BlankIcon
            Case 1
                img = NormalIcon
        End Select
        ' Vertically centres the icon: bounds height 20 and icon height 16 give an offset of 2,
        ' which is reused as the text top.
        iBitIndex = CInt((e.Bounds.Height - img.Height) / 2)
        rect = New Rectangle(e.Bounds.X, e.Bounds.Y + iBitIndex, img.Width, img.Height)
        If Not IsUpdating Then
            e.Graphics.DrawImage(img, rect)
        End If

        ' Text starts ScaleX(15) to the right of the item's left edge, leaving room for the icon.
        sngLeft = ImageFactory.ScaleX(15)

        sngWidth = e.Bounds.X + sngLeft

        sName = Replace(sText, StringTable.ReadString(195739), "")

        ' The label is a string-table prefix followed by the item's 1-based position, iIndex + 1.
        sStr = StringTable.ReadString(50523) + CStr(iIndex + 1)

        sngTop = e.Bounds.Y + iBitIndex

        ' Under the Twips1440 DPI option the text is nudged down one unit.
        If GlobalSettings.DpiOptions.Twips1440 Then
            sngTop = sngTop + 1
        End If

        Dim rectF As RectangleF
        ' With AllowEditing on, the numbered label is drawn first and the name is drawn
        ' SubLineOffset further right on the same line; otherwise only the name is drawn.
        If GlobalSettings.AllowEditing Then
            sngRectLeft = sngWidth
            sngRectWidth = e.Bounds.Width - sngLeft
            rectF = New RectangleF(sngRectLeft, sngTop, sngRectWidth, e.Bounds.Height)
            e.Graphics.DrawString(sStr, fntItem, brText, rectF)
            sngRectLeft = sngWidth + SubLineOffset
            sngRectWidth = e.Bounds.Width - sngLeft - SubLineOffset
            rectF = New RectangleF(sngRectLeft, sngTop, sngRectWidth, e.Bounds.Height)
            e.Graphics.DrawString(sName, fntItem, brText, rectF)
        Else
            sngRectLeft = sngWidth
            sngRectWidth = e.Bounds.Width - sngLeft
            rectF = New RectangleF(sngRectLeft, sngTop, sngRectWidth, e.Bounds.Height)
            e.Graphics.DrawString(sName, fntItem, brText, rectF)
        End If

        ' SuffixTexts is indexed by the item's ItemKeys position; a non-empty suffix is drawn
        ' right after the name, grey when unselected and white when selected.
        If ShowSuffix Then
            If SuffixTexts(iIndex + 1) <> "" Then

                ' The name is measured with the first list's font while being drawn with e.Font,
                ' and that width is used to offset the suffix.
                sngSData = CreateGraphics().MeasureString(sName, SelectionListBox.Font).Width

                If bSelected Then
                    If brText.Color = Color.Black Then
                        'makes text readable when selected
                        brText.Color = Color.White
                    End If
                Else
                    brText.Color = Color.FromArgb(120, 120, 120)
                End If

                sName = StringTable.ReadString(424612) + SuffixTexts(iIndex + 1) + StringTable.ReadString(279562)
                sngRectLeft = sngRectLeft + sngSData
                sngRectWidth = sngRectWidth - sngSData
                rectF = New RectangleF(sngRectLeft, sngTop, sngRectWidth, e.Bounds.Height)

                e.Graphics.DrawString(sName, fntItem, brText, rectF)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the buttons on every selection change of the second list, even while disabled, but
    ''' mirrors the selection into the sheet only when not disabled and not adding variables.
    ''' </summary>
    Private Sub OnReloadClick(ByVal sender As Object, ByVal e As EventArgs) Handles SecondaryListBox.SelectedIndexChanged

        UpdateButtonLayout()
        UpdateButtonStates()

        WasDeselected = False
        If Not IsDisabled And Not _isAddingVars Then
            SyncSelectionModel(SecondaryListBox)
        End If

    End Sub


    ''' <summary>
    ''' Double-clicking the second list acts as NextButton, which removes the selected items.
    ''' </summary>
    Private Sub OnSubmitClick(ByVal sender As Object, ByVal e As EventArgs) Handles SecondaryListBox.DoubleClick

        NextButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears the first list's selection unless IsDisabled is set.
    ''' </summary>
    Private Sub OnClearListClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsDisabled Then
            SelectionListBox.ClearSelected()
        End If
    End Sub

    ''' <summary>
    ''' CloseButton does the same as double-clicking the first list once initialized.
    ''' </summary>
    Private Sub OnApplyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        FocusSelected()
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Saves the selected item texts (three selected fill sS(1) to sS(3), leaving sS(0) unused),
    ''' rebuilds the list with _showSelectedOnly set, then reselects the saved items by text.
    ''' </summary>
    Private Sub SyncSpreadSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        Dim i As Integer
        Dim iCount As Integer
        Dim sS() As String
        Dim iFirst As Integer

        iCount = SelectionListBox.SelectedIndices.Count
        ReDim sS(0 To iCount)
        iFirst = 1
        For i = iFirst To iCount
            sS(i) = CStr(SelectionListBox.SelectedItems.Item(i - 1))
        Next


        _showSelectedOnly = True
        ClearList()
        SelectionListBox.BeginUpdate()
        ' Detaching the handler keeps each re-added selection from running UpdateButtonLayout and
        ' SyncSelectionModel individually; FocusSelected runs once at the end instead.
        RemoveHandler SelectionListBox.SelectedIndexChanged, AddressOf ListSelectionChanged
        For i = iFirst To iCount
            SelectionListBox.SelectedItems.Add(sS(i))
        Next
        AddHandler SelectionListBox.SelectedIndexChanged, AddressOf ListSelectionChanged
        SelectionListBox.EndUpdate()

        _showSelectedOnly = False

        FocusSelected()
    End Sub

    ''' <summary>
    ''' The reorder handlers share one pattern: IsDisabled is held during MoveSelectedItems so that
    ''' selection and redraw events skip sheet syncing, and the list is reassigned from lst
    ''' afterwards. This one uses mode 2 and then scrolls the first selected item to the top.
    ''' </summary>
    Private Sub OnMoveAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click

        IsDisabled = True
        Dim lst As ListBox = SecondaryListBox
        ChartHelpers.MoveSelectedItems(lst, 2)
        ' The list must be a RENLEVO1.ListBoxNC, or this cast throws.
        SecondaryListBox = CType(lst, RENLEVO1.ListBoxNC)
        IsDisabled = False

        UpdateButtonStates()

        SecondaryListBox.TopIndex = SecondaryListBox.SelectedIndex
    End Sub

    ''' <summary>
    ''' Mode 1; the list scrolls to the top only when the first selected item ends up at index 0.
    ''' </summary>
    Private Sub OnMoveOneClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        IsDisabled = True
        Dim lst As ListBox = SecondaryListBox
        ChartHelpers.MoveSelectedItems(lst, 1)
        SecondaryListBox = CType(lst, RENLEVO1.ListBoxNC)
        IsDisabled = False

        UpdateButtonStates()
        If SecondaryListBox.SelectedIndex = 0 Then
            SecondaryListBox.TopIndex = SecondaryListBox.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Mode 0; if any selected item is now the last one, the first selected item is scrolled to the
    ''' top.
    ''' </summary>
    Private Sub OnMoveLastClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click

        IsDisabled = True
        Dim iInd As Integer
        Dim lst As ListBox = SecondaryListBox
        ChartHelpers.MoveSelectedItems(lst, 0)
        SecondaryListBox = CType(lst, RENLEVO1.ListBoxNC)
        IsDisabled = False

        UpdateButtonStates()

        For Each iInd In SecondaryListBox.SelectedIndices
            If iInd = SecondaryListBox.Items.Count - 1 Then
                SecondaryListBox.TopIndex = SecondaryListBox.SelectedIndex
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mode 3; the first selected item is always scrolled to the top.
    ''' </summary>
    Private Sub OnMoveTopClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click

        IsDisabled = True
        Dim lst As ListBox = SecondaryListBox
        ChartHelpers.MoveSelectedItems(lst, 3)
        SecondaryListBox = CType(lst, RENLEVO1.ListBoxNC)
        IsDisabled = False

        UpdateButtonStates()
        SecondaryListBox.TopIndex = SecondaryListBox.SelectedIndex
    End Sub

    Private Sub OnToolbarApply(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click

        RemoveSelected()
    End Sub

    ''' <summary>
    ''' While the preview is open, this lowers the column count, never below 1, and recalculates
    ''' paging.
    ''' </summary>
    Private Sub OnZoomOutClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Columns_Down.Click

        If _isPreviewOpen Then
            If _columnCount > 1 Then
                _columnCount = _columnCount - 1
                RecalculatePaging(True)
            End If
        End If
    End Sub

    Private Sub OnZoomInClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewMenuItem.Click

        If _isPreviewOpen Then
            ' The upper bound is 15; a click at 15 does nothing.
            If _columnCount < 15 Then
                _columnCount = _columnCount + 1
                RecalculatePaging(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the preview is open, this clears the first list's selection and forgets the last
    ''' displayed item.
    ''' </summary>
    Private Sub OnClearFilterClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyMenuItem.Click

        If _isPreviewOpen Then
            SelectionListBox.SelectedItems.Clear()
            LastDisplayedItem = ""
        End If
    End Sub

#End Region

#Region "Menu related code"


    ''' <summary>
    ''' Sets the check and visibility state of the file menu items from the form's flags each time
    ''' the menu opens; during IsUpdating, the empty-view and open items are hidden.
    ''' </summary>
    Private Sub UpdateMenuChecks(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenu.DropDownOpening

        If Not IsUpdating Then
            If _isInitialized Then
                Menu_View_ShowEmpty.Visible = False
                If _hasFilters Then
                    OpenMenuItem.Checked = _canUndo
                Else
                    OpenMenuItem.Visible = False
                End If
            Else
                OpenMenuItem.Visible = False
                Menu_View_ShowEmpty.Checked = Not _canRedo
            End If
        Else
            Menu_View_ShowEmpty.Visible = False
            OpenMenuItem.Visible = False
        End If
        If IsInitialized Then
            SaveMenuItem.Checked = Not _isFiltering
        Else
            SaveMenuItem.Visible = False
        End If
        ExportMenuItem.Checked = GlobalSettings.AllowEditing

        If Not _isCompact Then
            PrintMenuItem.Checked = ShowSuffix
        Else
            PrintMenuItem.Visible = False
        End If

        ' Close and Exit act as a pair, with exactly one checked to reflect UseThousandSeparator.
        CloseMenuItem.Checked = Not GlobalSettings.UseThousandSeparator
        ExitMenuItem.Checked = GlobalSettings.UseThousandSeparator

    End Sub


    ''' <summary>
    ''' Dispatches on the sender's Name. Flags that change list content rebuild it through
    ''' RefreshVarList(True), while AllowEditing and ShowSuffix only need a repaint because the draw
    ''' handler reads them; AllowEditing also shows or hides the sheet's first header row.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_View_ShowEmpty.Click, OpenMenuItem.Click, SaveMenuItem.Click, ExportMenuItem.Click, PrintMenuItem.Click, CloseMenuItem.Click, ExitMenuItem.Click

        Dim sName As String
        sName = CType(sender, ToolStripMenuItem).Name

        If sName = Menu_View_ShowEmpty.Name Then
            _canRedo = Not _canRedo
            RefreshVarList(True)
        ElseIf sName = OpenMenuItem.Name Then
            _canUndo = Not _canUndo
            RefreshVarList(True)
        ElseIf sName = SaveMenuItem.Name Then
            _isFiltering = Not _isFiltering
            RefreshVarList(True)
        ElseIf sName = ExportMenuItem.Name Then
            GlobalSettings.AllowEditing = Not GlobalSettings.AllowEditing
            SelectionSheet.ColumnHeader.Rows(0).Visible = GlobalSettings.AllowEditing
            SelectionListBox.Refresh()
            SecondaryListBox.Refresh()
        ElseIf sName = PrintMenuItem.Name Then
            ShowSuffix = Not ShowSuffix
            SelectionListBox.Refresh()
            SecondaryListBox.Refresh()
        ElseIf sName = CloseMenuItem.Name Then
            GlobalSettings.UseThousandSeparator = False
            RefreshVarList(True)
        ElseIf sName = ExitMenuItem.Name Then
            GlobalSettings.UseThousandSeparator = True
            RefreshVarList(True)
        End If

    End Sub


    ''' <summary>
    ''' Item actions are enabled only while the second list has a selection; Select All is disabled
    ''' once every item is selected, which includes an empty list where 0 = 0.
    ''' </summary>
    Private Sub UpdateButtonStates(ByVal sender As Object, ByVal e As EventArgs) Handles DropDownMenuItem.DropDownOpening

        With SecondaryListBox
            Menu_Edit_Clear.Enabled = .SelectedItems.Count > 0
            Menu_Edit_ClearAll.Enabled = .SelectedItems.Count > 0
            Menu_Edit_Sort123.Enabled = .SelectedItems.Count > 0
            Menu_Edit_SortABC.Enabled = .SelectedItems.Count > 0
            Menu_Edit_SelectAll.Enabled = Not (.SelectedItems.Count = .Items.Count)
        End With
    End Sub

    Private Sub OnContextMenuClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Edit_SelectAll.Click, Menu_Edit_Clear.Click, Menu_Edit_ClearAll.Click, Menu_Edit_Sort123.Click, Menu_Edit_SortABC.Click

        Dim iCount As Integer
        Dim iIndex As Integer
        Dim sItem As String
        Dim sName As String = CType(sender, ToolStripMenuItem).Name

        ' DoEvents lets the queued repaints, whose draw handler can add sheet selections, run
        ' before the sheet selection is cleared. Columns are then reselected for at most the first
        ' 100 items, after scrolling to the first item's column.
        If sName = Menu_Edit_SelectAll.Name Then
            SelectAllItems()
            Application.DoEvents()
            SelectionSheet.Models.Selection.ClearSelection()
            Application.DoEvents()
            With SecondaryListBox
                If .Items.Count > 0 Then
                    iIndex = Array.IndexOf(ItemKeys, .Items(0)) - 1
                    ScrollToColumn(iIndex, HorizontalPosition.Left)
                    iCount = 0
                    For Each sItem In .Items
                        iCount = iCount + 1
                        ' The 101st item ends the loop, so longer lists are only partly mirrored
                        ' in the sheet.
                        If iCount > 100 Then
                            Exit For
                        End If
                        iIndex = Array.IndexOf(ItemKeys, sItem) - 1
                        If Not SelectionSheet.Models.Selection.IsSelected(0, iIndex) Then
                            ProcDataHelpers.SelectSheetRange(SelectionSheet, -1, iIndex, -1, 1)
                        End If
                    Next
                End If
            End With
            UpdateButtonStates()
        ElseIf sName = Menu_Edit_Clear.Name Then
            RemoveSelected()
        ElseIf sName = Menu_Edit_ClearAll.Name Then
            ' Clearing everything also returns focus to the first list.
            ClearList()
            SelectionListBox.Focus()
        ElseIf sName = Menu_Edit_Sort123.Name Then
            ' Sorting runs with IsDisabled held, like the move buttons; False and True select the
            ' two sort orders of SortItems.
            IsDisabled = True
            SortItems(False)
            IsDisabled = False
            UpdateButtonStates()
        ElseIf sName = Menu_Edit_SortABC.Name Then
            IsDisabled = True
            SortItems(True)
            IsDisabled = False
            UpdateButtonStates()
        End If

    End Sub


#End Region


End Class
End Namespace
