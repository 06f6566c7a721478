' Moves variables from a source list box (SelectionListBox) into a target list box
' (SecondaryListBox), rebuilds the source list from filtered and optionally sorted name arrays,
' and keeps the footer buttons, menu items and column paging in step with both lists.
' AddSelectedItems copies the source selection into the target and then refreshes button layout
' and states. SetVarListBoxViewState rebuilds the source list through FilterItems, which leaves
' its result in _varHistory with the count in _initialWidth, and then calls RecalculatePaging.
' While selection changes in bulk, OnReloadClick is detached from the target's
' SelectedIndexChanged, and IsDisabled and _showColumnNumbers guard against re-entry. The name
' arrays built here start at index 1 and leave slot 0 unused.
Imports RENLEVO1
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
    Inherits System.Windows.Forms.Form

#Region "Form Methods"

    ''' <summary>
    ''' Copies each source-list selection not already in the target list. Numeric and Text insert
    ''' the items as a block, in source order, starting at CurKeyItem. Mixed appends them at the
    ''' end. Only the newly added items are left selected.
    ''' </summary>
    Private Sub AddSelectedItems(ByVal VarFunc As AddMode)
        Dim I As Integer
        Dim SelNam As String
        Dim CurKeyItem As Integer = 0

        ' Returns before the wait cursor or the disabled flag are set, so an empty selection
        ' changes nothing.
        If SelectionListBox.SelectedIndex = -1 Then Exit Sub

        Cursor = Cursors.WaitCursor
        ' While IsDisabled is True, UpdateButtonStates returns at once. The flag must be cleared
        ' further down, before UpdateButtonStates is called.
        Me.IsDisabled = True

        'User Selected
        '-------------
        If VarFunc = AddMode.Text Then
            ' For Text, insertion starts at the target's lowest selected index. Otherwise
            ' CurKeyItem stays 0 and items go to the top. Example: index 3 is selected and A and B
            ' are added, so A lands at 3 and B at 4.
            If SecondaryListBox.SelectedItems.Count > 0 Then
                CurKeyItem = SecondaryListBox.SelectedIndex
            End If
        End If

        SecondaryListBox.BeginUpdate()
        ' Clears the old selection, so that afterwards only the items added by this call are
        ' selected.
        SecondaryListBox.SelectedItems.Clear()

        ' Detached so that each insertion and selection below does not fire OnReloadClick. It is
        ' reattached once the loop ends.
        RemoveHandler SecondaryListBox.SelectedIndexChanged, AddressOf OnReloadClick
        '--------------------------------------------------------------------------------------
        'Now step through variable list and select desired variables
        '--------------------------------------------------------------------------------------
        For Each SelNam In SelectionListBox.SelectedItems
            ' Items already in the target are skipped, so repeating the add does not create
            ' duplicates.
            If SecondaryListBox.Items.Contains(SelNam) = False _
            Then
                Select Case VarFunc

                    'Add just these chosen variables
                    '-------------------------------
                    Case AddMode.Numeric, AddMode.Text
                        SecondaryListBox.Items.Insert(CurKeyItem, SelNam)
                        CurKeyItem += 1
                        SecondaryListBox.SelectedItems.Add(SelNam)

                    'Add all these variables
                    '-----------------------
                    Case AddMode.Mixed
                        I = SecondaryListBox.Items.Add(SelNam)
                        SecondaryListBox.SelectedItems.Add(SelNam)
                End Select
            End If
        Next SelNam

        AddHandler SecondaryListBox.SelectedIndexChanged, AddressOf OnReloadClick
        SecondaryListBox.EndUpdate()

        ' When filtering is on, the source list is refreshed after the target list has changed.
        If _isFiltering Then
            RefreshVarList(False)
        End If

        IsDisabled = False

        SecondaryListBox.Focus()

        Me.UpdateButtonLayout()
        Me.UpdateButtonStates()
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Selects every variable in the selected variables list.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectAllItems()
        ' Every row is selected one by one with OnReloadClick detached, so the handler is not
        ' raised once per row. The list is then scrolled back to its first row.
        Dim vList As ListBoxNC = SecondaryListBox
        Cursor = Cursors.WaitCursor

        vList.Focus()
        vList.BeginUpdate()
        ''Disable the selected event until the change is complete
        RemoveHandler vList.SelectedIndexChanged, AddressOf OnReloadClick

        Dim I As Integer
        For I = 0 To CInt(vList.Items.Count - 1)
            vList.SetSelected(I, True)
        Next I

        AddHandler vList.SelectedIndexChanged, AddressOf OnReloadClick
        vList.EndUpdate()

        vList.TopIndex = 0 'Display the beginning of the list

        Cursor = Cursors.Default
        vList = Nothing

    End Sub
    ''' <summary>
    ''' Removes the grid selection from columns whose variables are not
    ''' selected in the given list.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SyncSelectionModel(ByVal VarListBox As ListBox)

        ' Runs only when the list's selection count differs from the grid selection count and no
        ' update is in progress. Grid column I - 1 pairs with ItemKeys(I), because ItemKeys is
        ' 1-based. Any column selected on row 0 whose key is not selected in the list loses its
        ' selection.
        If Not VarListBox.SelectedItems.Count = SelectionSheet.Models.Selection.Count _
        And IsUpdating = False Then
            Dim I As Integer
            For I = 1 To SelectionSheet.Columns.Count
                If SelectionSheet.Models.Selection.IsSelected(0, I - 1) Then
                    If Not VarListBox.SelectedItems.Contains(ItemKeys(I)) Then
                        SelectionSheet.Models.Selection.RemoveSelection(-1, I - 1, -1, 1)
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' CanSelect is True when a source selection exists that is not yet in the target. An empty
    ''' target counts any source selection. CloseButton follows CanSelect and SelectButton follows
    ''' HasSelection.
    ''' </summary>
    Private Sub UpdateButtonLayout()

        If Not IsInitialized Then Return

        Dim CanSelect As Boolean = False
        Dim HasSelection As Boolean = False

        If SecondaryListBox.Items.Count > 0 Then
            For Each SelNam As String In SelectionListBox.SelectedItems
                If Not SecondaryListBox.Items.Contains(SelNam) Then
                    CanSelect = True
                    Exit For
                End If
            Next
        ElseIf SelectionListBox.SelectedItems.Count > 0 Then
            CanSelect = True
        End If

        If SelectionListBox.SelectedItems.Count > 0 Then
            HasSelection = True
        End If

        CloseButton.Enabled = CanSelect
        SelectButton().Enabled = HasSelection

        If SecondaryListBox.Items.Count > 0 Then
            ' With target items present, CloseButton sits above the footer's vertical middle and
            ' SelectButton sits below it. Otherwise CloseButton is centred, e.g. footer 100 and
            ' button 30 give Top 35, and SelectButton is hidden.
            CloseButton.Top = CInt(FooterPanel.Height / 2 - CloseButton.Height - ImageFactory.Get(2))
            SelectButton().Top = CloseButton.Top + CloseButton.Height + ImageFactory.Get(4)
            SelectButton().Visible = True
        Else
            CloseButton.Top = CInt((FooterPanel.Height - CloseButton.Height) / 2)
            SelectButton().Visible = False
        End If

    End Sub

    Private Sub UpdateButtonStates()

        If Not IsInitialized Then Return

        ' Re-entry guard: focus changes made below can trigger this method again, and the flag
        ' stops the nested call.
        If IsDisabled Then Return
        IsDisabled = True

        Dim DeselectAllEnable As Boolean
        Dim TooManyVarsSelected As Boolean
        Dim TooManyVarsDeselected As Boolean
        Dim SelectAllEnable As Boolean

        Dim lstVariables = SecondaryListBox

        ApplyButton.Enabled = (lstVariables.Items.Count <> 0)

        ' With an empty target or no selection, the five ordering buttons are all disabled.
        If lstVariables.Items.Count = 0 _
        Or lstVariables.SelectedItems.Count = 0 Then
            CancelButton.Enabled = False
            ResetButton.Enabled = False
            HelpButton.Enabled = False
            BackButton.Enabled = False
            NextButton.Enabled = False
        Else
            '------------------------------------------------------------------
            'Verify SELECT buttons are enabled.  Watch out for circular logic
            '----------------------------------------------------------------
            SelectAllEnable = (lstVariables.SelectedIndex <> 0) _
            And (lstVariables.SelectedItems.Count <> lstVariables.Items.Count)

            ' Help and Back need the last row unselected, and the list must not be fully selected.
            ' For rows 0 and 2 of five, the last selected item is row 2, not row 4, so this is
            ' True.
            DeselectAllEnable = Not (lstVariables.SelectedItems.Item(lstVariables.SelectedItems.Count - 1) _
            = lstVariables.Items.Item(lstVariables.Items.Count - 1)) _
            And (lstVariables.SelectedItems.Count <> lstVariables.Items.Count)

            ' If the focused button is about to become disabled, focus moves to the opposite pair
            ' so it is not lost.
            If Not SelectAllEnable Then
                If CancelButton.Focused Or ResetButton.Focused Then
                    TooManyVarsSelected = True
                End If
            End If

            If Not DeselectAllEnable Then
                If HelpButton.Focused Or BackButton.Focused Then
                    TooManyVarsDeselected = True
                End If
            End If

            CancelButton.Enabled = SelectAllEnable
            ResetButton.Enabled = SelectAllEnable

            HelpButton.Enabled = DeselectAllEnable
            BackButton.Enabled = DeselectAllEnable

            NextButton.Enabled = True

            If TooManyVarsSelected Then
                HelpButton.Focus()
            ElseIf TooManyVarsDeselected Then
                CancelButton.Focus()
            End If
        End If

        lstVariables = Nothing
        IsDisabled = False
    End Sub
    ''' <summary>
    ''' Sets the view of the variable list box
    ''' </summary>
    ''' <remarks>							 
    ''' </remarks>
    Public Sub SetVarListBoxViewState(ByVal Sorted As Boolean, ByVal HideEmpty As Boolean, _
     ByVal HideData As Boolean, ByVal HideSelected As Boolean)

        ' Held True during the rebuild, so any RecalculatePaging call in that time returns early.
        ' It is reset before the explicit RecalculatePaging call at the end.
        _showColumnNumbers = True

        Dim Kount As Integer
        Dim V As Object
        Dim VarListSelectedArray(0) As Object
        Dim NumSelected As Integer
        Dim Y As Object

        NumSelected = SelectionListBox.SelectedItems.Count
        ' Saves the current selection into slots 1 to NumSelected, so it can be reapplied after
        ' the list is cleared and refilled.
        ReDim VarListSelectedArray(NumSelected)
        Kount = 1

        'Save currently selected variables in the array, VarListSelectedArray
        For Each V In SelectionListBox.SelectedItems
            VarListSelectedArray(Kount) = V
            Kount = Kount + 1
        Next V

        SelectionListBox.Items.Clear()
        ' The IsLabel argument comes from _canUndo, not from a parameter of this method.
        FilterItems(Sorted, HideEmpty, _canUndo, HideSelected)

        SelectionListBox.BeginUpdate()
        Dim VarListBox As ListBox = SelectionListBox
        ' Passes the 1-based _varHistory array with 1 and _initialWidth, matching the start index
        ' and count that FilterItems produced.
        ChartHelpers.AddItemsToListBox(VarListBox, _varHistory, 1, _initialWidth)
        SelectionListBox = CType(VarListBox, ListBoxNC)

        If NumSelected > 0 Then
            For Each Y In VarListSelectedArray
                SelectionListBox.SelectedItems.Add(Y)
            Next
        End If

        SelectionListBox.EndUpdate()
        _showColumnNumbers = False

        RecalculatePaging(False)
    End Sub

    ''' <summary>
    ''' Builds the list of variables to show in the variable list
    ''' </summary>
    ''' <param name="HideSelected">Do not show selected variables</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub FilterItems(ByVal Sorted As Boolean, _
    ByVal HideEmpty As Boolean, ByVal IsLabel As Boolean, ByVal HideSelected As Boolean)

        ' Builds the source names in three passes. First it takes the labels or the keys, then it
        ' applies either the empty-text filter or the label filter, and then it can drop names
        ' already in the target. The result goes to _varHistory, and its count to _initialWidth.
        Dim NewDescriptions() As String
        Dim HideEmptyNewDescriptions() As String
        Dim n As Integer
        Dim NumHideEmptyVars As Integer
        Dim H As Integer

        If Sorted Then
            NewDescriptions = CType(VariableLabels.Clone, String())
        Else
            NewDescriptions = CType(ItemKeys.Clone, String())
        End If

        'Now remove empty columns from the list IF requested - or not
        '------------------------------------------------------------
        If HideEmpty Then
            NumHideEmptyVars = 0
            ReDim HideEmptyNewDescriptions(CInt(Me.ColumnTotal))
            For H = 1 To Me.ColumnTotal
                If InStr(NewDescriptions(H), StringTable.ReadString(195739)) <= 0 _
                Or NewDescriptions(H) = LastDisplayedItem Then

                    NumHideEmptyVars = NumHideEmptyVars + 1
                    HideEmptyNewDescriptions(NumHideEmptyVars) = NewDescriptions(H)
                End If
            Next
            ' Kept entries were packed into slots 1 to NumHideEmptyVars, so the array is trimmed
            ' to that upper bound.
            ReDim Preserve HideEmptyNewDescriptions(CInt(NumHideEmptyVars))

        ElseIf IsLabel Then
            NumHideEmptyVars = 0
            ReDim HideEmptyNewDescriptions(CInt(Me.ColumnTotal))
            For H = 1 To Me.ColumnTotal
                If InStr(NewDescriptions(H), StringTable.ReadString(195739)) > 0 _
                Or NewDescriptions(H) = LastDisplayedItem Then

                    NumHideEmptyVars = NumHideEmptyVars + 1
                    HideEmptyNewDescriptions(NumHideEmptyVars) = NewDescriptions(H)
                End If
            Next
            ReDim Preserve HideEmptyNewDescriptions(CInt(NumHideEmptyVars))

        Else
            HideEmptyNewDescriptions = CType(NewDescriptions.Clone, String())
            NumHideEmptyVars = Me.ColumnTotal
        End If

        'Remove selected columns from list IF requested 
        '----------------------------------------------
        If HideSelected Then
            _initialWidth = 0
            ReDim _varHistory(CInt(Me.ColumnTotal))

            For n = 1 To NumHideEmptyVars
                If Not SecondaryListBox.Items.Contains(HideEmptyNewDescriptions(n)) Then

                    _initialWidth = _initialWidth + 1
                    _varHistory(_initialWidth) = HideEmptyNewDescriptions(n)
                End If
            Next

            ReDim Preserve _varHistory(CInt(_initialWidth))
        Else
            _varHistory = CType(HideEmptyNewDescriptions.Clone, String())
            _initialWidth = NumHideEmptyVars
        End If

        _moveStep = Me.ColumnTotal
        _sortMode = Me.ColumnTotal
        ' The offset is the pixel width, in the source list's font, of a string-table text
        ' followed by the column total. SubLineOffset receives the same value.
        SecondLineOffset = Me.CreateGraphics.MeasureString(StringTable.ReadString(50523) & _moveStep, SelectionListBox.Font).Width
        Me.SubLineOffset = SecondLineOffset
    End Sub

    ''' <summary>
    ''' Snapshots the target's items and selection, clears the list, then re-adds the items.
    ''' Alphabetic mode adds them in name order; otherwise they follow their ItemKeys positions. The
    ''' snapshot selection is then reapplied.
    ''' </summary>
    Private Sub SortItems(ByVal Alphabetic As Boolean)
        Dim I As Integer
        Dim ItemCount As Integer
        Dim SelCount As Integer
        Dim ItemNames() As String
        Dim SelectedNames() As String
        Dim ItemName As String
        Dim SelName As String
        Dim K As Integer
        Dim Positions() As Integer
        Dim P As Integer
        Dim Q As Integer
        Dim Item As String

        With SecondaryListBox
            .BeginUpdate()

            ItemCount = .Items.Count
            ReDim ItemNames(ItemCount)
            I = 0
            For Each ItemName In .Items
                I = I + 1
                ItemNames(I) = ItemName
            Next

            SelCount = .SelectedItems.Count
            ReDim SelectedNames(SelCount)
            I = 0
            For Each SelName In .SelectedItems
                I = I + 1
                SelectedNames(I) = SelName
            Next

            .Items.Clear()

            If Alphabetic Then
                ' Slot 0 is Nothing, and Nothing sorts before every string, so the sorted names
                ' stay in slots 1 to ItemCount.
                Array.Sort(ItemNames)
                For K = 1 To ItemCount
                    .Items.Add(ItemNames(K))
                Next
            Else
                I = 0
                ReDim Positions(ItemCount)
                For P = 1 To ItemCount
                    I = I + 1
                    Positions(I) = Array.IndexOf(ItemKeys, ItemNames(I))
                Next
                Array.Sort(Positions)
                For Q = 1 To ItemCount
                    .Items.Add(ItemKeys(Positions(Q)))
                Next
            End If

            If SelCount > 0 Then
                For Each Item In SelectedNames
                    .SelectedItems.Add(Item)
                Next
            End If

            .EndUpdate()
        End With
    End Sub

    Private Sub RecalculatePaging(ByVal LimitColumns As Boolean)

        ' Same re-entry guard used by SetVarListBoxViewState.
        If _showColumnNumbers Then Return
        _showColumnNumbers = True

        Dim ClientHeight As Integer
        Dim ClientWidth As Integer
        Dim ItemHeight As Integer
        Dim RowsPerColumn As Integer
        Dim ColumnsNeeded As Integer
        Dim ColumnsShown As Integer
        Dim ItemCount As Integer

        With SelectionListBox
            ItemCount = .Items.Count
            ClientHeight = .DisplayRectangle.Height
            ClientWidth = .DisplayRectangle.Width
            ItemHeight = .ItemHeight
            ' Example: height 200 and item height 16 give 12 rows. Thirty items then need 3
            ' columns, and with _columnCount at 5, 3 columns are shown. With no items, 0 columns
            ' are needed and 0 are shown.
            RowsPerColumn = CInt(Math.Floor(ClientHeight / ItemHeight))
            ColumnsNeeded = CInt(Math.Ceiling(ItemCount / RowsPerColumn))
            ColumnsShown = Math.Min(_columnCount, ColumnsNeeded)

            Dim VarListBox As ListBox = SelectionListBox
            ChartHelpers.SetMultiColumnCount(VarListBox, ColumnsShown)
            SelectionListBox = CType(VarListBox, ListBoxNC)

            ' The fewer-columns controls need more than one column set and needed. The
            ' more-columns controls need fewer than 15 columns, with fewer shown than needed.
            FileMenuStrip.Enabled = _columnCount > 1 And ColumnsNeeded > 1
            EditMenuStrip.Enabled = _columnCount < 15 And ColumnsShown < ColumnsNeeded
            Menu_Columns_Down.Enabled = _columnCount > 1 And ColumnsNeeded > 1
            ViewMenuItem.Enabled = _columnCount < 15 And ColumnsShown < ColumnsNeeded

            ' When asked, _columnCount is clamped down to the columns actually shown, so it never
            ' stays above what the items need.
            If LimitColumns AndAlso _columnCount > ColumnsShown Then
                _columnCount = ColumnsShown
            End If
        End With

        _showColumnNumbers = False
    End Sub

    ''' <summary>
    ''' A highlighted toggle gets white text, a dark gray header and light icons; otherwise dark
    ''' blue text, a light gray header and dark icons. _isSorted picks the expand or collapse icon
    ''' in both cases.
    ''' </summary>
    Private Sub ApplyToggleStyle(ByRef ToggleButton As ButtonNC, ByRef HeaderPanel As PanelCurvedNC, ByVal Highlighted As Boolean)
        With ToggleButton
            If Highlighted Then
                .ForeColor = Color.White
                HeaderPanel.BackColor = Color.DarkGray
                HeaderPanel.BackColor2 = Color.DarkGray
                If _isSorted Then
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Light, 1, True)
                Else
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Light, 1, True)
                End If
            Else
                .ForeColor = Color.FromArgb(48, 82, 124)
                HeaderPanel.BackColor = Color.FromArgb(235, 235, 235)
                HeaderPanel.BackColor2 = Color.FromArgb(235, 235, 235)
                If _isSorted Then
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
                Else
                    .Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
                End If
            End If
        End With
    End Sub

    Private Sub SetPanelCollapsed(ByVal ShowPanel As Boolean)
        ' _isSorted stores the panel state that ApplyToggleStyle reads. Showing Panel2 hides
        ' MainPanel and CurvedPanel. Both button icons are reset to their dark variants.
        _isSorted = ShowPanel
        MainSplitContainer.Panel2Collapsed = Not ShowPanel
        MainPanel.Visible = Not ShowPanel
        CurvedPanel.Visible = Not ShowPanel
        FirstButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
        SecondButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
    End Sub
#End Region

End Class
End Namespace
