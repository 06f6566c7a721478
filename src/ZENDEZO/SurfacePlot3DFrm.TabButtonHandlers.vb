Imports Nevron.Chart.WinForm

Namespace ZENDEZO

Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits Form

    ' We must declare these for the left menu buttons

    ' These are used for screen help


    ' Declare form/user control objects

    ' Draws the surface plot and, when the meta screen is shown, updates it as well.
    ' When DrawOnly is True the chart on this form is not rebuilt.
    Friend Sub RefreshPlot(Optional ByVal DrawOnly As Boolean = False)

        ' Check constant booleans
        If _eventsEnabled = False Then
            Exit Sub
        End If
        If _initialized = False Then
            Exit Sub
        End If

        Dim NChartCtrl As NChartControl

        ' Guard against re-entry
        If _countC = 0 And _loadState = 0 Then

            ' 1 means we are in Display Routine
            _countC = 1

            ' If from Graphics init read back GI values
            If InputModel.PlotParams.GraphicsInitType = 1 Then
                ' Random data is regenerated once per request, because _numPointsFlag is cleared
                ' right after.
                If _numPointsFlag = 1 Then
                    Reporting.SurfacePlotBuilder.GenerateRandomData(SurfacePlot.ContourLimits, InputModel)
                    _numPointsFlag = 0
                End If
            End If

            ' Cleared here, so _countD only reflects requests that arrive after this redraw
            ' started.
            _countD = 0

            ' Draw the graph
            If DrawOnly = False Then
                NChartCtrl = ChartControl()
                ' The chart is rendered into the control taken from ChartControl() and then handed
                ' back with SetChartControl.
                Reporting.SurfacePlotBuilder.RenderChart(SurfacePlot, InputModel, NChartCtrl, Reporting.GlobalSettings.ShowYAxis)
                ChartControl = NChartCtrl
            End If

            ' The meta screen is only updated when this form is not minimized and LegendColumns is
            ' 1.
            If Not Me.WindowState = FormWindowState.Minimized Then
                If Reporting.GlobalSettings.LegendColumns = 1 Then

                    ' Update the Meta Screen
                    My.Forms.MetaDisplay3DFrm.CurrentView = SurfacePlot.Layout3D.Clone
                    My.Forms.MetaDisplay3DFrm.InitializeControls()

                    ' The meta screen gets ShowTicks as its last argument, where this form's chart
                    ' gets ShowYAxis.
                    Reporting.SurfacePlotBuilder.RenderChart(SurfacePlot, InputModel, My.Forms.MetaDisplay3DFrm.ChartView, Reporting.GlobalSettings.ShowTicks)
                    My.Forms.MetaDisplay3DFrm.ToggleLabelVisibility()
                    My.Forms.MetaDisplay3DFrm.ToggleLegendVisibility()

                    ' Truncate 2D to match the other graph types on the meta screen
                    If _needsPdRefresh Then

                        Reporting.ChartBuilder.FitChartToContent(SurfacePlot.PlotData, SurfacePlot.Legend, SurfacePlot.PlotWidth,
                        SurfacePlot.PlotHeight, My.Forms.MetaDisplay3DFrm.ChartView, False)

                        My.Forms.MetaDisplay3DFrm.DisplayWidth = SurfacePlot.PlotWidth
                        My.Forms.MetaDisplay3DFrm.DisplayHeight = SurfacePlot.PlotHeight

                        ' Cleared so the fit and the size copy run only once, until
                        ' _needsPdRefresh is set again.
                        _needsPdRefresh = False

                    End If

                End If

            End If

            ' Done with display
            _countC = 0

        Else

            ' 1 means need update
            _countD = 1

        End If

    End Sub

    ' Rebuild the legend value labels for the lines and the extra lines
    Private Sub RebuildLegend()

        Dim i As Integer
        Dim NLeg As Integer
        NLeg = SurfacePlot.Legend.NumVLab
        ' Every old label is copied here, because the ReDim below discards the contents of VLab.
        Dim LB(NLeg) As Reporting.LegendStructures.LegendGroupType

        ' Save
        For i = 0 To SurfacePlot.Legend.NumVLab
            LB(i) = SurfacePlot.Legend.ValueLabels2(i).Clone
        Next i

        Dim k As Integer
        Dim j As Integer
        Dim j1 As Integer
        Dim x As String

        ' Expand
        SurfacePlot.Legend.NumVLab = SurfacePlot.NumLines + SurfacePlot.NumExtraLines
        ReDim SurfacePlot.Legend.ValueLabels2(0 To SurfacePlot.Legend.NumVLab)

        ' Fill Lines block
        For i = 0 To SurfacePlot.NumLines
            SurfacePlot.Legend.ValueLabels2(i) = LB(i).Clone
        Next i

        j = SurfacePlot.NumLines
        For i = 1 To SurfacePlot.NumExtraLines

            x = SurfacePlot.ExtraLines(i).Label

            ' Identify Variable name
            j1 = 0
            ' Only old labels above the line block are searched, and with no early exit, so the
            ' last label whose RefLineLabel matches wins. j1 stays 0 when nothing matches, because
            ' the search never starts at index 0.
            For k = SurfacePlot.NumLines + 1 To NLeg
                If x = LB(k).RefLineLabel Then
                    j1 = k
                End If
            Next k

            j = j + 1

            ' Fill Extra Lines block
            If j1 > 0 Then
                SurfacePlot.Legend.ValueLabels2(j) = LB(j1).Clone

            Else

                ' Create a new variable name
                With SurfacePlot.Legend.ValueLabels2(j)
                    .TxT.SetText(1, x)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, Reporting.StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = x

                End With
            End If

        Next i

        ' Set back how many labels there are
        PopulateLegendList(SurfacePlot.Legend.NumVLab - 1)

    End Sub

    ' Load the buttons into the array
    Private Sub MoveTabControls()

        Dim tabPage As TabPage
        Dim tabChild As System.Windows.Forms.Control
        Dim panelChild As System.Windows.Forms.Control
        ' Controls.Add moves each control out of its tab page, so afterwards the tab pages no
        ' longer hold them. LoadCaptions reads its labels from the tab pages and only finds those
        ' still there.
        For Each tabPage In MainTabControl.TabPages
            For Each tabChild In New System.Collections.ArrayList(tabPage.Controls)
                AltBlueBorderPanel.Controls.Add(tabChild)
            Next
        Next

        For Each panelChild In NcPanel.Controls
            If TypeOf panelChild Is RenlevoControls.ButtonOrange Then
                ' Counts the orange menu buttons, and routes each one's MouseDown to SelectButton.
                _selectedPage += 1
                AddHandler panelChild.MouseDown, AddressOf SelectButton
            End If
        Next

        ' Click the first button
        SelectButton(OrangeButtonC, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

    End Sub

    ' Here we declare variables used in the Screen Help
    Private Sub LoadCaptions()

        ' Both arrays run from 0 to 12. Slot 0 is never filled and slot 2 holds an empty caption.
        ' Buttons and labels share the same texts except in slots 10 and 12.
        _gridCount = 12
        ReDim _unitNames(_gridCount)

        ' Now fill the two arrays helptext(ix) and HelpTitle(ix)
        _unitNames(1) = Reporting.StringTable.ReadString(493847)
        _unitNames(2) = ""
        _unitNames(11) = Reporting.StringTable.ReadString(64815)
        _unitNames(9) = Reporting.StringTable.ReadString(64804)
        _unitNames(3) = Reporting.StringTable.ReadString(16507)
        _unitNames(4) = Reporting.StringTable.ReadString(24508)
        _unitNames(5) = Reporting.StringTable.ReadString(40126)
        _unitNames(6) = Reporting.StringTable.ReadString(39563)
        _unitNames(7) = Reporting.StringTable.ReadString(341060)
        _unitNames(8) = Reporting.StringTable.ReadString(6839)
        _unitNames(10) = Reporting.StringTable.ReadString(40772)
        _unitNames(12) = Reporting.StringTable.ReadString(64243)
        ReDim _itemNames(_gridCount)
        _itemNames(1) = Reporting.StringTable.ReadString(493847)
        _itemNames(2) = ""
        _itemNames(11) = Reporting.StringTable.ReadString(64815)
        _itemNames(9) = Reporting.StringTable.ReadString(64804)
        _itemNames(3) = Reporting.StringTable.ReadString(16507)
        _itemNames(4) = Reporting.StringTable.ReadString(24508)
        _itemNames(5) = Reporting.StringTable.ReadString(40126)
        _itemNames(6) = Reporting.StringTable.ReadString(39563)
        _itemNames(7) = Reporting.StringTable.ReadString(341060)
        _itemNames(8) = Reporting.StringTable.ReadString(6839)
        _itemNames(10) = Reporting.StringTable.ReadString(83175)
        _itemNames(12) = Reporting.StringTable.ReadString(64581)

        ' Now assign elements of _unitNames to button text
        Dim iHText As Integer
        For Each ctrl As System.Windows.Forms.Control In NcPanel.Controls

            If TypeOf ctrl Is System.Windows.Forms.Button Then
                ' The number in the control's name selects the caption. Controls whose number is
                ' above 12 keep their text.
                iHText = Reporting.SeriesModule.ParseIntegerField(ctrl.Name)
                If iHText <= _gridCount Then
                    ctrl.Text = _unitNames(iHText)
                End If
            End If

        Next

        ' Assign elements of _itemNames to label text
        Dim iHTitle As Integer
        Dim tabPage As TabPage
        Dim tabChild As System.Windows.Forms.Control

        For Each tabPage In MainTabControl.TabPages
            For Each tabChild In tabPage.Controls
                If TypeOf tabChild Is RenlevoControls.PanelLabelTop Then
                    iHTitle = Reporting.SeriesModule.ParseIntegerField(tabChild.Name)
                    If iHTitle <= _gridCount Then
                        CType(tabChild, RenlevoControls.PanelLabelTop).LabelText = _itemNames(iHTitle)
                    End If
                End If
            Next tabChild
        Next tabPage

    End Sub

    ' Handles the menu button press (MouseDown event). Sets the current, highlights the current and disables all panels except the current one.
    Private Sub SelectButton(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Handle style so right click doesn't highlight. Shortcircuit function if right click.
            Dim btn As RenlevoControls.ButtonOrange = CType(sender, RenlevoControls.ButtonOrange)
            ' Pressing the already selected button changes nothing.
            If btn Is _selectedTabButton Then
            Else
                ' Set normal mode.
                _selectedTabButton.IsSelected = False
                ' Only the selected button keeps TabStop, so tabbing into the menu lands on the
                ' current page's button.
                _selectedTabButton.TabStop = False
                ' Set current mode
                btn.TabStop = True
                btn.IsSelected = True
                _selectedTabButton = btn

                ' Enable only the current choice.
                Dim selected As Integer = Reporting.SeriesModule.ParseIntegerField(_selectedTabButton.Name)

                ' Controls are matched to the button by the number in their names. The first match
                ' is enabled and brought to the front, and the second pass disables every control
                ' with a different number.
                For Each ctrl As System.Windows.Forms.Control In AltBlueBorderPanel.Controls

                    Dim btn1 As Integer = Reporting.SeriesModule.ParseIntegerField(ctrl.Name)
                    If selected = btn1 Then
                        ctrl.Enabled = True
                        ctrl.BringToFront()
                        Exit For
                    End If

                Next

                For Each ctrl As System.Windows.Forms.Control In AltBlueBorderPanel.Controls

                    Dim btn2 As Integer = Reporting.SeriesModule.ParseIntegerField(ctrl.Name)
                    If selected <> btn2 Then
                        ctrl.Enabled = False
                    End If

                Next

            End If

        End If

    End Sub

    'Processes the command key to handle up and down arrows, tab
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim handled As Boolean = False

        ' Handle up down arrows
        If keyData = Keys.Up Or keyData = Keys.Down Then
            If _selectedTabButton.Focused Then

                Select Case keyData

                    Case Keys.Up

                        ' Find next higher button with bottom above top of currently selected
                        For Each cntrl As Control In Me.NcPanel.Controls
                            If Not cntrl Is _selectedTabButton And cntrl.Visible Then
                                If TypeOf cntrl Is RenlevoControls.ButtonOrange Then
                                    ' A neighbour counts only if its bottom lies within one
                                    ' LeftHeadingLine height above the selected button. For
                                    ' example, Top 100 and a height of 8 accept a Bottom from 92
                                    ' to 100. The first such control in NcPanel order wins.
                                    If cntrl.Bottom <= _selectedTabButton.Top And cntrl.Bottom >= _selectedTabButton.Top - LeftHeadingLine.Height Then
                                        SelectButton(cntrl, New MouseEventArgs(MouseButtons.Left, 1, Nothing, Nothing, Nothing))
                                        Dim newFocus As Boolean = cntrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                    Case Keys.Down

                        ' Find next lower button with top below bottom of currently selected
                        For Each cntrl As Control In Me.NcPanel.Controls
                            If Not cntrl Is _selectedTabButton And cntrl.Visible Then
                                If TypeOf cntrl Is RenlevoControls.ButtonOrange Then
                                    ' This is the same rule downward: the top must lie within one
                                    ' LeftHeadingLine height below the selected button's bottom.
                                    If cntrl.Top >= _selectedTabButton.Bottom And cntrl.Top <= _selectedTabButton.Bottom + LeftHeadingLine.Height Then
                                        SelectButton(cntrl, New MouseEventArgs(MouseButtons.Left, 1, Nothing, Nothing, Nothing))
                                        Dim newFocus As Boolean = cntrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                End Select

                ' The arrow is consumed even when no neighbour exists, so it never reaches the
                ' base handler while a menu button has focus.
                handled = True

            End If

            ' Handle tabs on the toggle button
        ElseIf keyData = Keys.Tab And GetButton102().Focused AndAlso Reporting.GlobalSettings.PlotWidth = 0 Then
            Dim newFocus As Boolean = AltNcButton.Focus()
            handled = True
        End If


        If handled = False Then
            handled = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return handled

    End Function

    ' Handles the expand button
    Private Sub OnEnableClicked(sender As Object, e As System.EventArgs) Handles Button102.MouseEnter
        Dim btn As Button = GetButton102()
        Reporting.ChartHelpers.ApplyToggleButtonStyle(True, btn)
        Button102 = CType(btn, RenlevoControls.ButtonNC)
    End Sub

    ' Handles the restore button
    Private Sub OnDisableClicked(sender As Object, e As System.EventArgs) Handles Button102.MouseLeave
        Dim btn As Button = GetButton102()
        Reporting.ChartHelpers.ApplyToggleButtonStyle(False, btn)
        Button102 = CType(btn, RenlevoControls.ButtonNC)
    End Sub

    'Handles the mouse down collapse (left arrow)
    Private Sub ApplyLayoutOnMouseDown(sender As Object, e As MouseEventArgs) Handles Button102.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' PlotWidth 0 is passed as IsLeft. Each control is written back through its setter
            ' after the toggle.
            Dim IsLeft As Boolean = Reporting.GlobalSettings.PlotWidth = 0
            Dim btn As Button = GetButton102()
            Dim curvedPnl As Panel = PanelCurved01
            Dim contentPnl As Panel = ContentPanel()
            Dim splitter As SplitContainer = SplitContainer01
            Reporting.ChartHelpers.TogglePanelCollapse(IsLeft, btn, curvedPnl, contentPnl, splitter)
            SplitContainer01 = splitter
            ContentPanel = CType(contentPnl, RenlevoControls.PanelNC)
            PanelCurved01 = CType(curvedPnl, RenlevoControls.PanelCurvedNC)
            Button102 = CType(btn, RenlevoControls.ButtonNC)

        End If
    End Sub

    ' Handles the enter and space bar as mouse clicks
    Private Sub OnKeyDownActivate(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Button102.KeyDown
        ' KeyData includes modifier keys, so Shift+Enter or Ctrl+Space does not trigger the
        ' toggle.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            ApplyLayoutOnMouseDown(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

End Class

End Namespace
