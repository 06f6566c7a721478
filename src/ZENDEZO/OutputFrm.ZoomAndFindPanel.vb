' Drives the output form's zoom, fit mode, view mode and side panels, plus the report tree used to
' move around the text control. Every zoom path ends in UpdateZoomControls, which clamps to
' 10–400%, sets the text control's zoom and writes it back to the combo box and to the track bar.
' The track bar uses a piecewise scale: 100–1000 covers 10–100% at 10 units per percent, and
' 1000–1900 covers 100–400% at 3 units per percent. The plus and minus buttons take one step on
' mouse down, then run a DoEvents loop that keeps taking small steps until mouse up clears
' TimeFlag. Panel visibility is kept in _isZoomChanging, _isPageFitChanging and _isScrolling, and
' each tree node's Tag holds a document target's start position.
Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form



#Region "Expand / Collapse Left Slide Pane"

    ''' <summary>
    ''' Shows or hides the left tree pane and swaps the controls that appear in its place.
    ''' </summary>
    Private Sub SetTreeVisible(ByVal Flag As Boolean)

        ' _isZoomChanging holds the tree pane's visibility here.
        _isZoomChanging = Flag

        MainSplitter.Panel1Collapsed = Not Flag
        ' The splitter width is DPI-scaled, so 300 logical pixels grows on high-DPI screens.
        MainSplitter.SplitterDistance = Reporting.ImageFactory.ScaleDpi(300)
        ZoomButton.Visible = Not Flag
        LogoPictureBox.Visible = Not Flag

        ExportMenuItem.Checked = Flag
        MenuItemSix2.Visible = Flag
        MenuItemSeven.Visible = Flag
        SeparatorSix.Visible = Flag

        ' The tree is rebuilt only when the pane is shown, so it reflects the document as it is
        ' now.
        If Flag = True Then
            ThumbnailPanel.Width = Reporting.ImageFactory.ScaleDpi(10)
            TreeView_Init()
        Else
            ThumbnailPanel.Width = Reporting.ImageFactory.ScaleDpi(31)
        End If

        ' Collapsing or expanding the pane changes the text control's size, so the fit-to-width or
        ' fit-to-window zoom has to be recomputed.
        ApplyPageFitZoom()

    End Sub
    ''' <summary>
    ''' _isPageFitChanging holds the find panels' current visibility, so this flips it.
    ''' </summary>
    Private Sub ToggleFindPanel()
        If _isPageFitChanging = True Then
            SetFindPanelVisible(False)
        Else
            SetFindPanelVisible(True)
        End If
    End Sub
    Private Sub SetFindPanelVisible(ByVal Flag As Boolean)

        TopPanel.Visible = Flag
        BottomPanel.Visible = Flag
        ToolPanel.Visible = Flag

        ' Keep this flag in step with the panels, because ToggleFindPanel reads it to decide the
        ' next state.
        _isPageFitChanging = Flag

        SelectAllItem().Checked = Flag

    End Sub
    ''' <summary>
    ''' _isScrolling holds the ruler's visibility, so this flips it.
    ''' </summary>
    Private Sub ToggleInfoPanel()
        If _isScrolling = True Then
            SetInfoPanelVisible(False)
        Else
            SetInfoPanelVisible(True)
        End If
    End Sub
    Private Sub SetInfoPanelVisible(ByVal Flag As Boolean)

        Ruler.Visible = Flag

        _isScrolling = Flag

        FindItem().Checked = Flag

    End Sub
#End Region

    Private Sub OnZoomPlusMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsButton.MouseLeave
        SettingsButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Plus_Gold, 1.0, True)
    End Sub
    Private Sub OnZoomPlusMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsButton.MouseEnter
        SettingsButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Plus_White, 1.0, True)
    End Sub
    ''' <summary>
    ''' Clearing TimeFlag ends the hold loop that is still running in OnZoomPlusMouseDown.
    ''' </summary>
    Private Sub OnZoomPlusMouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsButton.MouseUp
        SettingsButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Plus_Gold, 1.0, True)
        StopWatch.Stop()
        TimeFlag = False
    End Sub

    ''' <summary>
    ''' Zooms in one coarse step, then keeps zooming in finer steps for as long as the button is
    ''' held.
    ''' </summary>
    Private Sub OnZoomPlusMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsButton.MouseDown

        TimeFlag = True
        SettingsButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Plus_Red, 1.0, True)

        ' Below 900 a step adds 10%. From 901 to 1000 the value jumps across the 100% boundary,
        ' and above that 30 units add 10%.
        If ZoomTrackBar.Value <= 900 Then
            ZoomTrackBar.Value = ZoomTrackBar.Value + 100
        ElseIf ZoomTrackBar.Value <= 1000 Then
            ' This simplifies to 1000 + (10 - (1000 - v) / 10) * 3. For v = 950 it gives 1015,
            ' which is 105%.
            ZoomTrackBar.Value = ZoomTrackBar.Value + 1000 - ZoomTrackBar.Value + ((10 - (1000 - ZoomTrackBar.Value) / 10) * 3)
        ElseIf ZoomTrackBar.Value <= 1870 Then
            ZoomTrackBar.Value = ZoomTrackBar.Value + 30
        Else
            ZoomTrackBar.Value = 1900
        End If

        Dim ZoomFac As Integer
        If ZoomTrackBar.Value <= 1000 Then
            ZoomFac = ZoomTrackBar.Value / 10
        Else
            ZoomFac = 100 + (ZoomTrackBar.Value - 1000) / 3
        End If
        ' Snaps down to a multiple of 10. For 1015, 105 / 10 = 10.5 floors to 10, so the zoom
        ' becomes 100%.
        ZoomFac = 10 * (Math.Floor(ZoomFac / 10))

        ' Passing False switches to Normal fit without re-reading the combo text, which would
        ' overwrite the zoom just computed.
        SetPageFitState(_PageFit.Normal, False)

        UpdateZoomControls(ZoomFac)

        ' Restarts the hold timer that RunZoomInLoop uses for its 600 ms delay and 20 ms step
        ' spacing.
        NumMilliSecs = 0
        LastTime = 0
        StopWatch.Reset()
        StopWatch.Start()

        ' DoEvents lets the MouseUp handler run and clear TimeFlag. Without it the loop would
        ' never end.
        Do While TimeFlag = True

            Application.DoEvents()
            RunZoomInLoop()

        Loop

    End Sub
    Private Sub OnZoomMinusMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavButton.MouseLeave
        NavButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Minus_Gold, 1.0, True)
    End Sub
    Private Sub OnZoomMinusMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavButton.MouseEnter
        NavButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Minus_White, 1.0, True)
    End Sub
    Private Sub OnZoomMinusMouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavButton.MouseUp
        NavButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Minus_Gold, 1.0, True)
        StopWatch.Stop()
        TimeFlag = False
    End Sub


    ''' <summary>
    ''' Zooms out one coarse step, then keeps zooming out in finer steps while the button is held,
    ''' mirroring OnZoomMinusMouseDown's plus-button counterpart.
    ''' </summary>
    Private Sub OnZoomMinusMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavButton.MouseDown

        TimeFlag = True
        NavButton.BackgroundImage = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Zoom_Minus_Red, 1.0, True)

        If ZoomTrackBar.Value >= 1030 Then
            ZoomTrackBar.Value = ZoomTrackBar.Value - 30
        ElseIf ZoomTrackBar.Value >= 1000 Then
            ' This simplifies to 900 + (v - 1000) * 10 / 3. For v = 1015 it gives 950, which is
            ' 95%; at v = 1000 it gives 900, which is 90%.
            ZoomTrackBar.Value = ZoomTrackBar.Value - (ZoomTrackBar.Value - 1000) - (100 - ((ZoomTrackBar.Value - 1000) * 10) / 3)
        ElseIf ZoomTrackBar.Value >= 200 Then
            ZoomTrackBar.Value = ZoomTrackBar.Value - 100
        Else
            ZoomTrackBar.Value = 100
        End If


        Dim ZoomFac As Integer
        If ZoomTrackBar.Value <= 1000 Then
            ZoomFac = ZoomTrackBar.Value / 10
        Else
            ZoomFac = 100 + (ZoomTrackBar.Value - 1000) / 3
        End If
        ' Snaps up to a multiple of 10. For 95%, 9.5 rounds up to 10, so the zoom becomes 100%.
        ZoomFac = 10 * (Math.Ceiling(ZoomFac / 10))

        SetPageFitState(_PageFit.Normal, False)

        UpdateZoomControls(ZoomFac)

        NumMilliSecs = 0
        LastTime = 0
        StopWatch.Reset()
        StopWatch.Start()

        Do While TimeFlag = True

            Application.DoEvents()
            RunZoomOutLoop()

        Loop

    End Sub
    ''' <summary>
    ''' Enter in the combo applies the typed zoom, because SetPageFitState with True calls
    ''' ApplyPageFitZoom, which parses the combo text.
    ''' </summary>
    Private Sub OnPageFitKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FormatComboBox.KeyPress

        If e.KeyChar = Chr(13) Then SetPageFitState(_PageFit.Normal, True)

    End Sub
    Private Sub OnZoomComboLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormatComboBox.Leave

        If FormatComboBox.Focused = True Then SetPageFitState(_PageFit.Normal, True)

    End Sub
    ''' <summary>
    ''' Reacts only while the track bar has focus, so values written by code while another control
    ''' has focus do not come back through here.
    ''' </summary>
    Private Sub OnZoomUpDownValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomTrackBar.ValueChanged
        If ZoomTrackBar.Focused = True Then
            Dim ZoomFac As Integer
            If ZoomTrackBar.Value <= 1000 Then
                ZoomFac = ZoomTrackBar.Value / 10
            Else
                ZoomFac = 100 + (ZoomTrackBar.Value - 1000) / 3
            End If
            If PageFit <> _PageFit.Normal Then SetPageFitState(_PageFit.Normal, False)
            UpdateZoomControls(ZoomFac)
        End If
    End Sub
    ''' <summary>
    ''' The Ctrl state gates OnMouseWheelZoom, so only zoom changes made while Ctrl is held are
    ''' mirrored into the zoom controls.
    ''' </summary>
    Private Sub OnCtrlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textControl1.KeyDown

        If e.KeyCode = Keys.ControlKey Then _isPageFormatUpdating = True

    End Sub
    Private Sub OnCtrlKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textControl1.KeyUp

        If e.KeyCode = Keys.ControlKey Then _isPageFormatUpdating = False

    End Sub
    ''' <summary>
    ''' Copying the text control's own zoom back through UpdateZoomControls keeps the track bar and
    ''' combo in step with it.
    ''' </summary>
    Private Sub OnMouseWheelZoom(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.Zoomed
        If _isPageFormatUpdating = True Then
            If PageFit <> _PageFit.Normal Then SetPageFitState(_PageFit.Normal, False)
            UpdateZoomControls(textControl1.ZoomFactor)
        End If
    End Sub
    ''' <summary>
    ''' Called repeatedly from the hold loop in OnZoomPlusMouseDown. After 600 ms it adds 10
    ''' track-bar units whenever more than 20 ms have passed since the last step.
    ''' </summary>
    Private Sub RunZoomInLoop()

        Dim UpdateFlag As Boolean = False

        If TimeFlag = True Then

            If ZoomTrackBar.Value < 1900 AndAlso StopWatch.ElapsedMilliseconds >= 600 Then

                NumMilliSecs = StopWatch.ElapsedMilliseconds - LastTime

                If NumMilliSecs > 20 Then
                    LastTime = StopWatch.ElapsedMilliseconds
                    UpdateFlag = True
                End If

            End If

        End If

        ' Keeps stepping within one call for as long as the timing conditions stay met.
        Do While UpdateFlag = True

            If ZoomTrackBar.Value <= 1890 Then
                ZoomTrackBar.Value = ZoomTrackBar.Value + 10
            Else
                ZoomTrackBar.Value = 1900
            End If


            ' No snapping here, and UpdateZoomControls re-derives the bar from the rounded zoom.
            ' From 1000, 1010 gives 103.3, which rounds to 103 and 1009, so above 100% each step
            ' adds 3% and below it each step adds 1%.
            Dim ZoomFac As Integer
            If ZoomTrackBar.Value <= 1000 Then
                ZoomFac = ZoomTrackBar.Value / 10
            Else
                ZoomFac = 100 + (ZoomTrackBar.Value - 1000) / 3
            End If
            UpdateZoomControls(ZoomFac)

            UpdateFlag = False

            If TimeFlag = True Then

                If ZoomTrackBar.Value < 1900 AndAlso StopWatch.ElapsedMilliseconds >= 600 Then

                    NumMilliSecs = StopWatch.ElapsedMilliseconds - LastTime

                    If NumMilliSecs > 20 Then
                        LastTime = StopWatch.ElapsedMilliseconds
                        UpdateFlag = True
                    End If

                End If

            End If

        Loop

    End Sub
    ''' <summary>
    ''' The zoom-out counterpart of RunZoomInLoop. It subtracts 10 units per step and stops at 100,
    ''' which is 10%.
    ''' </summary>
    Private Sub RunZoomOutLoop()

        Dim UpdateFlag As Boolean = False

        If TimeFlag = True Then

            If ZoomTrackBar.Value < 1900 AndAlso StopWatch.ElapsedMilliseconds >= 600 Then

                NumMilliSecs = StopWatch.ElapsedMilliseconds - LastTime

                If NumMilliSecs > 20 Then
                    LastTime = StopWatch.ElapsedMilliseconds
                    UpdateFlag = True
                End If

            End If

        End If

        Do While UpdateFlag = True

            If ZoomTrackBar.Value >= 110 Then
                ZoomTrackBar.Value = ZoomTrackBar.Value - 10
            Else
                ZoomTrackBar.Value = 100
            End If


            Dim ZoomFac As Integer
            If ZoomTrackBar.Value <= 1000 Then
                ZoomFac = ZoomTrackBar.Value / 10
            Else
                ZoomFac = 100 + (ZoomTrackBar.Value - 1000) / 3
            End If
            UpdateZoomControls(ZoomFac)

            Application.DoEvents()

            UpdateFlag = False

            If TimeFlag = True Then

                ' The repeat check stops once the bar reaches the 100 minimum.
                If ZoomTrackBar.Value > 100 AndAlso StopWatch.ElapsedMilliseconds >= 600 Then

                    NumMilliSecs = StopWatch.ElapsedMilliseconds - LastTime

                    If NumMilliSecs > 20 Then
                        LastTime = StopWatch.ElapsedMilliseconds
                        UpdateFlag = True
                    End If

                End If

            End If

        Loop

    End Sub
    ''' <summary>
    ''' Computes the zoom for the current fit mode and applies it.
    ''' </summary>
    Private Sub ApplyPageFitZoom()

        Dim ZoomFac As Integer

        Select Case PageFit

            Case OutputFrm._PageFit.Normal

                ' A trailing % is optional. " 150 % " becomes 150, and text that is not numeric
                ' falls back to 100.
                Dim ZoomStr As String = FormatComboBox.Text.Trim
                If Strings.Right(ZoomStr, 1) = "%" Then
                    ZoomStr = Strings.Left(ZoomStr, ZoomStr.Length - 1)
                    ZoomStr = ZoomStr.Trim
                End If
                If IsNumeric(ZoomStr) Then
                    ZoomFac = ZoomStr
                Else
                    ZoomFac = 100
                End If

            Case OutputFrm._PageFit.FitToWidth

                ' WidthDivide and HeightDivide are passed to ComputeDivideRatios in SetViewMode.
                ' Dividing the control's size by them gives a zoom percentage.
                ZoomFac = textControl1.Width / WidthDivide

            Case OutputFrm._PageFit.FitToWindow

                Dim ZoomFacY, ZoomFacX As Integer

                ZoomFacY = textControl1.Height / HeightDivide
                ZoomFacX = textControl1.Width / WidthDivide
                ' The smaller of the two ratios is used so the page fits in both directions.
                ZoomFac = Math.Min(ZoomFacY, ZoomFacX)

        End Select

        UpdateZoomControls(ZoomFac)

    End Sub
    ''' <summary>
    ''' Records the fit mode and disables the button for the mode that is already active.
    ''' </summary>
    Public Sub SetPageFitState(ByVal FitType As _PageFit, Optional ByVal UpdateZoom As Boolean = True)

        PageFit = FitType

        Select Case PageFit

            Case OutputFrm._PageFit.Normal

                InfoButton.Enabled = False
                BrowseButton.Enabled = True
                NewButton.Enabled = True

            Case OutputFrm._PageFit.FitToWidth

                InfoButton.Enabled = True
                BrowseButton.Enabled = False
                NewButton.Enabled = True

            Case OutputFrm._PageFit.FitToWindow

                InfoButton.Enabled = True
                BrowseButton.Enabled = True
                NewButton.Enabled = False

        End Select

        ' After applying the zoom, focus goes back to the text control, but only when
        ' ProcNotRunning is true.
        If UpdateZoom = True Then
            ApplyPageFitZoom()
            Application.DoEvents()
            If ProcNotRunning Then
                Dim q = textControl1.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The single place where the zoom is applied. Callers may pass any value because it is clamped
    ''' here.
    ''' </summary>
    Public Sub UpdateZoomControls(ByVal zoom As Integer)

        ' For example, 500 clamps to 400, which maps to track-bar value 1900 and the text "400%".
        If zoom > 400 Then zoom = 400
        If zoom < 10 Then zoom = 10

        textControl1.ZoomFactor = zoom

        ' The bar is derived from the zoom the control actually holds. For 250% that is 1000 + 150
        ' * 3 = 1450.
        If textControl1.ZoomFactor <= 100 Then
            ZoomTrackBar.Value = textControl1.ZoomFactor * 10
        Else
            ZoomTrackBar.Value = 1000 + ((textControl1.ZoomFactor - 100) * 3)
        End If
        FormatComboBox.Text = textControl1.ZoomFactor & "%"

    End Sub
    ''' <summary>
    ''' Switches between page layout and continuous views, showing or hiding the page-related
    ''' controls and disabling the button for the current view.
    ''' </summary>
    Private Sub SetViewMode(ByVal ViewType As Integer)

        ViewMode = ViewType

        Select Case ViewMode

            Case OutputFrm._PageView.PageLayout

                textControl1.ViewMode = TXTextControl.ViewMode.PageView
                NewButton.Visible = True
                GetMenuItemTwo2().Visible = True
                PanelFour.Visible = True
                SaveMenuItem.Visible = True
                PrintMenuItem.Visible = True
                SixthSeparator().Visible = True
                ' Run this in each branch so the fit modes divide by the ratios for the new view.
                Reporting.AutoReportModule.ComputeDivideRatios(ViewMode, WidthDivide, HeightDivide)
                Dim values As Padding = New Padding(0, 0, 0, 0)
                GetPanelOne().Padding = values

                GetButtonTwo().Enabled = True
                GetButtonOne().Enabled = False

            Case OutputFrm._PageView.Continuous

                textControl1.ViewMode = TXTextControl.ViewMode.Normal
                NewButton.Visible = False
                GetMenuItemTwo2().Visible = False
                PanelFour.Visible = False
                SaveMenuItem.Visible = False
                PrintMenuItem.Visible = False
                SixthSeparator().Visible = False
                Reporting.AutoReportModule.ComputeDivideRatios(ViewMode, WidthDivide, HeightDivide)
                Dim values2 As Padding = New Padding(20, 0, 0, 0)
                GetPanelOne().Padding = values2

                GetButtonTwo().Enabled = False
                GetButtonOne().Enabled = True


        End Select

        Dim q = textControl1.Focus()

    End Sub
    ' Main Tree View Procedures
    Public Sub TreeView_Init()

        Dim tfo As TXTextControl.FindOptions = New TXTextControl.FindOptions
        Dim node, node1, node2, node3 As TreeNode
        ' The label change is painted by DoEvents before the tree is built, and the tree stays
        ' hidden while nodes are added.
        LabelThree.Text = "Loading Report Tree ..."
        Application.DoEvents()

        PageTree.Visible = False
        PageTree.Nodes.Clear()

        Dim j As Integer = 0
        Dim NumTargets As Integer = Me.textControl1.DocumentTargets.Count

        For Each tft As TXTextControl.DocumentTarget In textControl1.DocumentTargets

            ' The second character of a target name sets the level. A 1 starts a new top-level
            ' group, and anything else becomes a child of the most recent group.
            Select Case Val(tft.TargetName(1))

                Case 1
                    node = New TreeNode()
                    node.Text = tft.Name
                    node.Name = tft.TargetName
                    node.Tag = tft.Start
                    j = j + 1
                    ' nodegroup is filled from index 1, so j also counts the top-level nodes.
                    ReDim Preserve nodegroup(j)
                    nodegroup(j) = node
                    PageTree.Nodes.Add(node)
                Case Else
                    ' A child that has no group yet gets a "no output" parent. Its name starts
                    ' with "D1 " so its second character reads as level 1.
                    If j > 0 Then
                        node1 = New TreeNode()
                        node1.Text = tft.Name
                        node1.Name = tft.TargetName
                        node1.Tag = tft.Start
                        nodegroup(j).Nodes.Add(node1)
                    Else
                        node2 = New TreeNode()
                        node2.Text = "no output"
                        node2.Name = "D1 " & tft.TargetName
                        node2.Tag = tft.Start
                        j = j + 1
                        ReDim Preserve nodegroup(j)
                        nodegroup(j) = node2
                        PageTree.Nodes.Add(node2)
                        node3 = New TreeNode()
                        node3.Text = tft.Name
                        node3.Name = tft.TargetName
                        node3.Tag = tft.Start
                        nodegroup(j).Nodes.Add(node3)
                    End If
            End Select

        Next

        InputPositionEvents()

        ' Expands only the first top-level node whose colour matches NodeBackColor.
        For Each n As TreeNode In PageTree.Nodes
            If n.BackColor = NodeBackColor Then
                n.Expand()
                GoTo Exits
            End If
        Next
Exits:
        PageTree.Visible = True
        LabelThree.Text = ""

    End Sub

    Private Sub OnTreeMenuClosed(ByVal sender As Object, ByVal e As EventArgs) Handles PageContextMenu.Closed
        PageContextMenu.Close()
    End Sub
    ''' <summary>
    ''' On a right-click, selects the node under the pointer and shows the delete menu with wording
    ''' that fits the node's level.
    ''' </summary>
    Private Sub OnTreeMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PageTree.MouseDown

        PageContextMenu.Close()

        If e.Button = MouseButtons.Right Then
            Dim PreviousNode As TreeNode
            PreviousNode = PageTree.GetNodeAt(e.X, e.Y)
            PageTree.SelectedNode = PreviousNode

            If PreviousNode Is Nothing Then Exit Sub

            ' Uses the same second-character level rule as TreeView_Init. Level 1 nodes offer
            ' deleting with their contents.
            Dim nodenum As Integer = Val(PreviousNode.Name(1))
            If nodenum = 1 Then
                CopyMenuItem.Text = "Delete Output (including Contents)"
                ViewMenuItem.Text = "Delete All Output (including Contents)"
                HelpMenuItem.Text = "Delete this and all subsequent output"
            Else
                CopyMenuItem.Text = "Delete Output (exclude Contents)"
                ViewMenuItem.Text = "Delete All Output (exclude Contents)"
                HelpMenuItem.Text = "Delete this and all subsequent output"
            End If

            PageContextMenu.Show(CType(sender, Control), New Point(e.X, e.Y))

        End If
    End Sub
    ''' <summary>
    ''' A mouse selection moves the caret to the target start stored in the node's Tag.
    ''' </summary>
    Private Sub OnTreeAfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles PageTree.AfterSelect

        Dim q = textControl1.Focus()

        If e.Action = TreeViewAction.ByMouse Then
            textControl1.InputPosition = New TXTextControl.InputPosition(e.Node.Tag)
            Application.DoEvents()
            If textControl1.Pages > 1 Then
                ' In documents with more than one page, the view scrolls so the caret sits 400
                ' pixels below the top.
                textControl1.ScrollLocation = New Point(-700, textControl1.InputPosition.Location.Y - 400)
                Application.DoEvents()
            End If
        End If
        Dim r = textControl1.Focus()
        Application.DoEvents()

    End Sub

End Class
End Namespace
