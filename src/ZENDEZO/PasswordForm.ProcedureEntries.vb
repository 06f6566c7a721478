' Builds and runs the category-button panel of the password form, along with the menus around it.
' BuildEntries flattens the node, section and item tree in GlobalSettings into _procedureItems,
' using FillEntry for each entry. LoadProcedure later turns the Blocks of one entry into buttons
' through ResetPanelLayout and AddCategoryButton. A button's MouseDown stores its Tag in
' _selectedWindowIndex, and both the click handler and the context-menu handlers act on that
' index. The resize handler and the one-shot TickTimer share _formState and _layoutStep to fix the
' width and scroll position after the panel changes.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits Form

    Private Sub LoadProcedure(d As Integer) 'build buttons that lists all procs of array item d

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Each Blocks array is filled from index 1 by FillEntry, so slot 0 carries no category and
        ' the loop below starts at 1.
        Dim BP As EstimateTypes.ProcedureItem = _procedureItems(d)

        ResetPanelLayout()

        ReDim ButtonCats(0)

        ' CV records the categories already turned into buttons. It begins full of zeros, so a
        ' block value of 0 is treated as already seen and gets no button.
        Dim CV(BP.Blocks.Length - 1) As Int32
        Dim CVP As Int32 = 0
        ' Only the first occurrence of each category adds a button. For example, Blocks
        ' (_,5,3,5,8) adds buttons 5, 3 and 8 and leaves CVP at 3.
        For i As Integer = 1 To BP.Blocks.Length - 1

            If Not (CV.Contains(BP.Blocks(i))) Then

                ' AddCategoryButton picks its tooltip from RateLabel.Text, which is only updated
                ' after this loop. The text it checks is therefore the one left by the previous
                ' state.
                AddCategoryButton(GlobalSettings.ProcedureEntries(BP.Blocks(i)).Title, BP.Blocks(i))
                CVP += 1
                CV(CVP) = BP.Blocks(i)
            End If
        Next


        ReDim CV(0)

        ' CVP is the count of distinct categories shown, and it appears in the label.
        RateLabel.Text = BP.Description + StringTable.ReadString(49839) + CStr(CVP) + StringTable.ReadString(37224)
        UpdateSideControls()
        HelpMenuItem.Text = StringTable.ReadString(305926)

    End Sub

    Private Sub BuildIndexList(ByRef TC As String)
        ' Appends every index whose title is non-empty, each followed by the separator string.
        For i = 1 To GlobalSettings.MaxProcedureCount
            If GlobalSettings.ProcedureEntries(i).Title <> "" Then TC = TC & i & StringTable.ReadString(37484)

        Next
        ' Drops the final character of the built string, which removes the trailing separator.
        TC = Strings.Left(TC, Len(TC) - 1)

    End Sub

    Private Sub BuildSelectionText(ByRef TC1 As String)
        ' Element 0 of SingleIndexBuffer holds the count, and elements 1..count hold the values. A
        ' buffer of (3,4,7,9) yields 4, 7 and 9 joined by the separator. When the count is 0, TC1
        ' keeps whatever the caller passed in.
        If GlobalSettings.SingleIndexBuffer(0) > 0 Then
            TC1 = CStr(GlobalSettings.SingleIndexBuffer(1))
            If GlobalSettings.SingleIndexBuffer(0) > 1 Then
                For i = 2 To GlobalSettings.SingleIndexBuffer(0)
                    TC1 = TC1 & StringTable.ReadString(37484) & GlobalSettings.SingleIndexBuffer(i)
                Next
            End If
        End If

        _isTreeExpanded = True
        ' The active button is shown only when it sits to the right of the rate label.
        If ActiveButton.Left > RateLabel.Right Then
            ActiveButton.Visible = True
        End If
    End Sub

    Private Sub BuildDetailText(ByRef TC1 As String)
        ' Uses the same count-in-slot-0 layout as SingleIndexBuffer. Unlike BuildSelectionText, a
        ' zero count clears TC1 to an empty string.
        If GlobalSettings.ColorIndexes(0) > 0 Then
            TC1 = CStr(GlobalSettings.ColorIndexes(1))
            If GlobalSettings.ColorIndexes(0) > 1 Then
                For i = 2 To GlobalSettings.ColorIndexes(0)
                    TC1 = TC1 & StringTable.ReadString(37484) & GlobalSettings.ColorIndexes(i)
                Next
            End If
        Else
            TC1 = ""
        End If
    End Sub

    Private Sub BuildEntries()
        ' The array starts with room for 200 entries and grows by 100 whenever BP passes the
        ' capacity. Index 0 stays unused because BP is incremented before each write.
        Dim IP As Int32 = 200

        ReDim _procedureItems(IP)
        Dim BP As Int32 = 0
        For i = 1 To GlobalSettings.CurrentPanelState.Count
            ' Each section adds one entry with Levels 0, then one entry for each of its items. A
            ' node with 2 sections of 3 items each therefore adds 8 entries.
            For j = 1 To GlobalSettings.CurrentPanelState.Nodes(i).Depth
                BP += 1
                If BP > IP Then
                    IP += 100
                    ReDim Preserve _procedureItems(IP)
                End If
                ' The description joins node and section titles with the separator string. Passing
                ' False means the categories keep their listed order.
                FillEntry(_procedureItems(BP), GlobalSettings.CurrentPanelState.Nodes(i).Title + StringTable.ReadString(306230) + GlobalSettings.CurrentPanelState.Nodes(i).Sections(j).Title, i, j, 0, GlobalSettings.CurrentPanelState.Nodes(i).Sections(j).Target, False)
                For k = 1 To GlobalSettings.CurrentPanelState.Nodes(i).Sections(j).Level
                    BP += 1
                    If BP > IP Then
                        IP += 100
                        ReDim Preserve _procedureItems(IP)
                    End If
                    FillEntry(_procedureItems(BP), GlobalSettings.CurrentPanelState.Nodes(i).Title + StringTable.ReadString(306230) + GlobalSettings.CurrentPanelState.Nodes(i).Sections(j).Title + StringTable.ReadString(306230) + GlobalSettings.CurrentPanelState.Nodes(i).Sections(j).Items(k).Title, i, j, k, GlobalSettings.CurrentPanelState.Nodes(i).Sections(j).Items(k).Target, False)
                Next
            Next
        Next


    End Sub

    Private Sub FillEntry(ByRef d As EstimateTypes.ProcedureItem, ByVal e As String, ByVal g As Int32, ByVal i As Int32, ByVal j As Int32, ByVal m As String, ByVal n As Boolean)

        ' Rows, Columns and Levels take the node, section and item numbers, so they locate the
        ' entry in the tree.
        d.Description = e
        d.Rows = g
        d.Columns = i
        d.Levels = j

        Dim tabcat() As String
        Dim ProcsPerCat() As Int32

        ' Splits the category list m on the separator. The loops below read tabcat from index 1 up
        ' to the returned count.
        Dim TabcatCount2 As Int32 = SeriesModule.SplitByAnyChar(m, StringTable.ReadString(37484), tabcat)

        ' _recentFiles is a form-level array, and every call overwrites it with the titles of this
        ' entry's categories.
        ReDim _recentFiles(TabcatCount2)
        ReDim ProcsPerCat(TabcatCount2)

        For k = 1 To TabcatCount2
            _recentFiles(k) = GlobalSettings.ProcedureEntries(CInt(tabcat(k))).Title
        Next

        ' With n set, ProcsPerCat is filled by RankMixedStrings over the titles. Otherwise it is
        ' filled with the identity order 1..count.
        If n Then
            Dim Start As Int32 = 0
            ArraySorter.RankMixedStrings(Start, TabcatCount2, _recentFiles, ProcsPerCat)


        Else
            For k = 1 To TabcatCount2
                ProcsPerCat(k) = k
            Next

        End If


        ' Blocks receives the category numbers in their split order, with slot 0 left empty.
        ReDim d.Blocks(TabcatCount2)

        For k = 1 To TabcatCount2
            d.Blocks(k) = CInt(tabcat(k))
        Next


    End Sub



    Public Sub ShowAllProcs()

        FillListBoxfromNode(Enums._OutLineTop.AllProcs)


    End Sub

    Private Sub WireMenuEvents()
        AddHandler ExitMenuItem.Click, AddressOf OnMenuItemClick
        AddHandler HelpMenuItem.Click, AddressOf OnMenuItemClick
        AddHandler DetailsMenuItem.Click, AddressOf OnMenuItemClick
    End Sub


    ''' <summary>
    ''' Runs when the context menu opens. If the button under the right-click lacks focus, it is
    ''' focused and _isDirty is set so the Closed handler can hand focus back.
    ''' </summary>
    Private Sub OnNavigationLeave(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PanelContextMenu.Opening

        If Not _lastClickedButton.Focused Then



            Dim g As Boolean = _lastClickedButton.Focus()
            _isDirty = True

        End If


    End Sub

    Private Sub OnMenuDropDownClosed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles PanelContextMenu.Closed
        ' Only returns focus to the panel when the Opening handler moved it, then clears the flag.
        If _isDirty Then
            Dim g As Boolean = TreeScrollButtonCats.Focus()
            _isDirty = False

        End If
    End Sub


    ''' <summary>
    ''' Items are told apart by Name, and each acts on the index set by the last MouseDown on a
    ''' category button.
    ''' </summary>
    Private Sub OnMenuItemClick(sender As System.Object, e As EventArgs)
        Dim n As String = CType(sender, ToolStripMenuItem).Name
        Select Case n

            Case ExitMenuItem.Name
                ShowSelected(_selectedWindowIndex)
            Case HelpMenuItem.Name
                ToggleRecentItem(_selectedWindowIndex)
            Case DetailsMenuItem.Name
                OpenEntryDetail(_selectedWindowIndex)
        End Select

    End Sub

    Private Sub OnMenuFocus(sender As System.Object, e As EventArgs)
        Dim g As Boolean = TreeScrollButtonCats.Focus()

    End Sub

    Private Sub OnPanelResize(sender As Object, e As EventArgs) Handles TreeScrollButtonCats.Resize

        ' Resizes are handled only while _isInitializing is True.
        If Not _isInitializing Then Exit Sub

        Select Case _formState

            Case FormState.First
                If TreeScrollButtonCats.Controls.Count > 0 Then
                    ' _zoomFactor holds the panel width last laid out, so an unchanged width skips
                    ' the work.
                    If TreeScrollButtonCats.Width <> _zoomFactor Then
                        ' Every button takes the width of BackButton, which is the panel width
                        ' minus a margin scaled by ImageFactory.
                        BackButton.Width = TreeScrollButtonCats.Width - ImageFactory.ScaleValue(30)
                        TreeScrollButtonCats.SuspendLayout()
                        For Each Button As Button In TreeScrollButtonCats.Controls
                            Button.Width = BackButton.Width
                            LayoutButtonContent(Button, _formState)
                        Next

                        TreeScrollButtonCats.ResumeLayout()
                        _zoomFactor = TreeScrollButtonCats.Width
                        ' A horizontal scrollbar after resizing is cleared by switching AutoScroll
                        ' off. With _layoutStep set to 1, the next timer tick switches it back on.
                        If TreeScrollButtonCats.HorizontalScroll.Visible Then
                            TreeScrollButtonCats.AutoScroll = False
                            _layoutStep = 1

                            TickTimer.Start()

                        End If
                    End If

                End If
            Case Else
                ' In the wrapping states, restarting the timer with step 0 makes the tick scroll
                ' the first button into view.
                TickTimer.Stop()
                _layoutStep = 0
                TickTimer.Start()

        End Select

    End Sub

    Private Sub OnScrollTimerTick(sender As Object, e As EventArgs) Handles TickTimer.Tick

        ' The timer is stopped on entry, so each Start produces a single tick.
        TickTimer.Stop()

        Select Case _formState
            Case FormState.First
                If _layoutStep = 1 Then
                    TreeScrollButtonCats.AutoScroll = True
                End If


            Case FormState.Second
                ' Each threshold passed adds one scroll-to-last and layout pass. With 450 buttons
                ' in the Second state, two passes run.
                If TreeScrollButtonCats.Controls.Count > 200 Then
                    TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(TreeScrollButtonCats.Controls.Count - 1))
                    TreeScrollButtonCats.PerformLayout()
                End If
                If TreeScrollButtonCats.Controls.Count > 400 Then
                    TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(TreeScrollButtonCats.Controls.Count - 1))
                    TreeScrollButtonCats.PerformLayout()
                End If


            Case FormState.Third
                ' The Third state checks every 100 buttons. With 250 buttons, the passes at 100
                ' and 200 run.
                If TreeScrollButtonCats.Controls.Count > 100 Then
                    TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(TreeScrollButtonCats.Controls.Count - 1))
                    TreeScrollButtonCats.PerformLayout()
                End If
                If TreeScrollButtonCats.Controls.Count > 200 Then
                    TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(TreeScrollButtonCats.Controls.Count - 1))
                    TreeScrollButtonCats.PerformLayout()
                End If
                If TreeScrollButtonCats.Controls.Count > 300 Then
                    TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(TreeScrollButtonCats.Controls.Count - 1))
                    TreeScrollButtonCats.PerformLayout()
                End If
                If TreeScrollButtonCats.Controls.Count > 400 Then
                    TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(TreeScrollButtonCats.Controls.Count - 1))
                    TreeScrollButtonCats.PerformLayout()
                End If

        End Select


        ' Step 0 ends by scrolling back to the first button. Step 1 in the First state leaves the
        ' scroll position alone.
        If _layoutStep = 0 Then

            If TreeScrollButtonCats.Controls.Count > 0 Then TreeScrollButtonCats.ScrollControlIntoView(TreeScrollButtonCats.Controls(0))

        End If

    End Sub

    Private Sub OnCategoryButtonClick(sender As System.Object, e As EventArgs)
        ' _isRecentVisible acts as a re-entry guard, so a click arriving while ShowSelected is
        ' still running is ignored.
        If _isRecentVisible Then Exit Sub
        _isRecentVisible = True

        Dim g As Boolean = TreeScrollButtonCats.Focus()

        ' The button Tag holds the category number given to AddCategoryButton.
        _selectedWindowIndex = CType(CType(sender, Button).Tag, Int32)
        ShowSelected(_selectedWindowIndex)

        _isRecentVisible = False

    End Sub

    Private Sub OnCategoryButtonMouseDown(sender As System.Object, e As MouseEventArgs)
        _selectedWindowIndex = CType(CType(sender, Button).Tag, Int32)
        ' Runs before Click and before the context menu opens, so both paths see this button's
        ' index.
        _lastClickedButton = CType(sender, ButtonOrange)
    End Sub

    Private Sub AddCategoryButton(ByVal Butext As String, ByVal tag As Int32)

        Dim newButton As New ButtonOrange
        With newButton
            .Visible = True
            .Text = Butext
            .Tag = tag  'set tag of button to proc number
            ' Font, flat style, colours, border and context menu are copied from the ProcLV
            ' button, which serves as the template.
            .Font = ProcLV.Font

            .FlatStyle = ProcLV.FlatStyle

            .BackColor = ProcLV.BackColor
            .BackgroundImageLayout = ProcLV.BackgroundImageLayout
            .FlatAppearance.BorderSize = ProcLV.FlatAppearance.BorderSize
            .FlatAppearance.BorderColor = ProcLV.FlatAppearance.BorderColor
            .ContextMenuStrip = ProcLV.ContextMenuStrip

            ApplyButtonStyle(newButton, _formState)
            TreeScrollButtonCats.Controls.Add(newButton)
            AddHandler .Click, AddressOf Me.OnCategoryButtonClick
            AddHandler .MouseDown, AddressOf Me.OnCategoryButtonMouseDown
        End With
        ' The tooltip text depends on whether RateLabel.Text contains a given string.
        If InStr(RateLabel.Text, StringTable.ReadString(302266)) Then
            Dim b As ToolTipNC = HelpToolTip
            Call ToolTipHelper.ApplyToolTip(b, newButton, StringTable.ReadString(306237))
            HelpToolTip = b

        Else
            Dim b As ToolTipNC = HelpToolTip
            Call ToolTipHelper.ApplyToolTip(b, newButton, StringTable.ReadString(306427))
            HelpToolTip = b

        End If


        ' ButtonCats grows by one for each button. After LoadProcedure resets it, slot 0 is a
        ' placeholder and the tags start at slot 1.
        ReDim Preserve ButtonCats(ButtonCats.Length)
        ButtonCats(ButtonCats.Length - 1) = tag

    End Sub

    Private Sub ResetPanelLayout()

        TreeScrollButtonCats.Controls.Clear()
        ActiveButton.Visible = False
        _isTreeExpanded = False
        ' The First state shows a single top-down column, while the other two states wrap buttons
        ' left to right as a grid.
        Select Case _formState

            Case FormState.First
                TreeScrollButtonCats.WrapContents = False
                TreeScrollButtonCats.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
            Case FormState.Second
                TreeScrollButtonCats.WrapContents = True
                TreeScrollButtonCats.FlowDirection = System.Windows.Forms.FlowDirection.LeftToRight
            Case FormState.Third
                TreeScrollButtonCats.WrapContents = True
                TreeScrollButtonCats.FlowDirection = System.Windows.Forms.FlowDirection.LeftToRight


        End Select

    End Sub

    Private Sub ShowSelected(cat As Int32)
        ' Only categories from 1 to MaxProcedureCount are opened, and the Boolean result of
        ' OpenPanel is discarded.
        If cat <= GlobalSettings.MaxProcedureCount And cat > 0 Then

            Dim a As Boolean = RangeSolver.OpenPanel(cat)

        End If
    End Sub

    Private Sub OpenEntryDetail(proc As Int32)
        If proc <= GlobalSettings.MaxProcedureCount And proc > 0 Then

            ' The help topic name is the entry's HelpFileName with a fixed suffix, opened at topic
            ' 0.
            Dim e As String = GlobalSettings.ProcedureEntries(proc).HelpFileName + StringTable.ReadString(306607)
            HelpLauncher.OpenHelpTopic(e, 0)

        End If
    End Sub
End Class
End Namespace
