' Handles the form's navigation and option controls. Localized captions go into two index-keyed
' arrays and are applied to footer buttons and tab-page panel headers by the number parsed from
' each control's name. A left mouse-down on a footer ButtonOrange makes it the one selected button
' held in _orangeButton and shows the sidebar panel whose name yields the same number;
' ProcessCmdKey reuses that handler so Up and Down move the selection between stacked buttons. The
' help button toggles panel collapse through ChartHelpers depending on GlobalSettings.PlotWidth,
' and the other handlers push check-box and button state into GlobalSettings, the registry and
' redraws.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits Form


    ''' <summary>
    ''' Fills both caption arrays in slots 1 to 11, leaving slot 0 empty, then sets each footer
    ''' Button's Text and each PanelLabelTop's LabelText from the slot matching the number parsed
    ''' from the control's name, so a parsed number outside 0 to 11 raises an index error.
    ''' </summary>
    Sub LoadLocalizedTexts()

        ' _selectedIndex is used as the upper bound, so ReDim creates 12 elements, indices 0
        ' through 11.
        _selectedIndex = 11
        ReDim _legendValues(_selectedIndex)

        _legendValues(1) = StringTable.ReadString(297194)
        _legendValues(11) = StringTable.ReadString(26614)
        _legendValues(2) = StringTable.ReadString(16507)
        _legendValues(3) = StringTable.ReadString(24508)
        _legendValues(4) = StringTable.ReadString(71307)
        _legendValues(5) = StringTable.ReadString(72802)
        _legendValues(6) = StringTable.ReadString(6839)
        _legendValues(7) = StringTable.ReadString(40772)
        _legendValues(8) = StringTable.ReadString(64214)
        _legendValues(9) = StringTable.ReadString(83294)
        _legendValues(10) = StringTable.ReadString(64243)

        ' Slots 1 to 6 and 11 use the same string keys as _legendValues; only slots 7 to 10 differ
        ' between button text and panel header text.
        ReDim _legendLabels(_selectedIndex)
        _legendLabels(1) = StringTable.ReadString(297194)
        _legendLabels(11) = StringTable.ReadString(26614)
        _legendLabels(2) = StringTable.ReadString(16507)
        _legendLabels(3) = StringTable.ReadString(24508)
        _legendLabels(4) = StringTable.ReadString(71307)
        _legendLabels(5) = StringTable.ReadString(72802)
        _legendLabels(6) = StringTable.ReadString(6839)
        _legendLabels(7) = StringTable.ReadString(64402)
        _legendLabels(8) = StringTable.ReadString(64516)
        _legendLabels(9) = StringTable.ReadString(64310)
        _legendLabels(10) = StringTable.ReadString(64581)

        'Buttons
        For Each ctr2 As Control In Me.GetFooterPanel().Controls
            If TypeOf ctr2 Is Button Then
                Dim ID As Integer = SeriesModule.ParseIntegerField(ctr2.Name)
                ' Select Case 1 always matches Case 1, so every Button found gets its caption.
                Select Case 1
                    Case 1
                        ctr2.Text = _legendValues(ID)
                End Select
            End If
        Next

        'Panels
        For Each page As TabPage In Me.MainTabControl.TabPages
            For Each ctr2 As Control In page.Controls
                If TypeOf ctr2 Is PanelLabelTop Then
                    Dim ID As Integer = SeriesModule.ParseIntegerField(ctr2.Name)
                    Dim ctr As PanelLabelTop = ctr2
                    ctr.LabelText = _legendLabels(ID)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Clicking the button that is already selected changes nothing; otherwise the old button loses
    ''' selection and tab stop, the new one gains both, and the sidebar panel is switched.
    ''' </summary>
    Private Sub OnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then   'Returns which button was clicked
            Exit Sub
        End If

        Dim TempButtonClicked As ButtonOrange = sender

        If Not TempButtonClicked Is _orangeButton Then
            _orangeButton.IsSelected = False
            _orangeButton.TabStop = False

            TempButtonClicked.TabStop = True
            TempButtonClicked.IsSelected = True
            _orangeButton = TempButtonClicked
            'Which control is beeing activated
            Dim ButtonSelectedID As Integer = SeriesModule.ParseIntegerField(_orangeButton.Name)

            'Show only panel that needs to be shown
            For Each ctr As Control In Me.GetSidebarBorderPanel().Controls
                ' The first control with the matching number is enabled and raised, and the loop
                ' stops; the second loop then disables every control whose number differs.
                Dim CurrentPanelID As Integer = SeriesModule.ParseIntegerField(ctr.Name)
                If (ButtonSelectedID = CurrentPanelID) Then
                    ctr.Enabled = True
                    ctr.BringToFront()
                    Exit For
                End If
            Next

            For Each ctr As Control In Me.GetSidebarBorderPanel().Controls
                Dim CurrentPanelID As Integer = SeriesModule.ParseIntegerField(ctr.Name)
                If (ButtonSelectedID <> CurrentPanelID) Then
                    ctr.Enabled = False
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Up and Down are consumed whenever the selected button has focus, even when no neighbour is
    ''' found, so the base class never acts on them in that state.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Dim ret As Boolean = False

        If (keyData = Keys.Up Or keyData = Keys.Down) Then
            If Me._orangeButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctr As Control In Me.GetFooterPanel().Controls
                            If Not (ctr Is Me._orangeButton) And ctr.Visible Then
                                If TypeOf ctr Is ButtonOrange Then
                                    ' A neighbour above counts only if its Bottom lies between the
                                    ' selected button's Top and HeadingLine1.Height above it; with
                                    ' Top 100 and height 20, a button whose Bottom is 80 to 100
                                    ' qualifies, and the first one in Controls order wins.
                                    If ctr.Bottom <= Me._orangeButton.Top And ctr.Bottom >= Me._orangeButton.Top - Me.HeadingLine1.Height Then
                                        ' Reuses the mouse handler with a synthetic left click so
                                        ' keyboard and mouse selection switch panels the same way.
                                        Me.OnButtonMouseDown(ctr, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        Dim ok As Boolean = ctr.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Case Keys.Down
                        For Each ctr As Control In Me.GetFooterPanel().Controls
                            If Not (ctr Is Me._orangeButton) And ctr.Visible Then
                                If TypeOf ctr Is ButtonOrange Then
                                    ' Mirror of the Up case: the neighbour's Top must lie from the
                                    ' selected button's Bottom down to HeadingLine1.Height below
                                    ' it.
                                    If ctr.Top >= Me._orangeButton.Bottom And ctr.Top <= Me._orangeButton.Bottom + Me.HeadingLine1.Height Then
                                        Me.OnButtonMouseDown(ctr, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        Dim ok As Boolean = ctr.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                End Select
                ret = True
            End If
        ElseIf keyData = Keys.Tab And Me.GetHelpButton().Focused Then
            ' With PlotWidth 0, Tab from the help button goes straight to CancelButton2; otherwise
            ' the normal tab order applies.
            If GlobalSettings.PlotWidth = 0 Then
                Dim ok As Boolean = Me.CancelButton2.Focus()
                ret = True
            End If
        End If
        If Not (ret) Then
            ret = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Runs on MouseEnter despite its name, applying the toggle style in its True state; the
    ''' MouseLeave handler below applies the False state.
    ''' </summary>
    Private Sub OnEnableOptionClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.MouseEnter
        Dim button As Button = GetHelpButton()
        ChartHelpers.ApplyToggleButtonStyle(True, button)
        SetInputButton(CType(button, ButtonNC))
    End Sub

    Private Sub OnDisableOptionClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.MouseLeave
        Dim button As Button = GetHelpButton()
        ChartHelpers.ApplyToggleButtonStyle(False, button)
        SetInputButton(CType(button, ButtonNC))
    End Sub

    Private Sub OnPanelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HelpButton.MouseDown

        If e.Button <> MouseButtons.Left Then    'Returns which button was clicked
            Exit Sub
        End If

        Dim button As Button = GetHelpButton()
        Dim curvedPanel As Panel = Me.CurvedPanel
        Dim mainPanel As Panel = Me.MainPanel
        Dim mainSplit As SplitContainer = Me.MainSplit
        ' The collapse direction is chosen by whether PlotWidth is 0, and the locals are written
        ' back to the form's properties after the helper has run.
        ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, button, curvedPanel, mainPanel, mainSplit)
        MainSplit = mainSplit
        MainPanel2 = CType(mainPanel, PanelNC)
        CurvedPanel = CType(curvedPanel, PanelCurvedNC)
        SetInputButton(CType(button, ButtonNC))

    End Sub

    Private Sub OnKeyDownSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HelpButton.KeyDown
        ' Space or Enter triggers the same collapse toggle as a left click.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            Me.OnPanelMouseDown(sender, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If

    End Sub

    Private Sub OnFinishClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click

        ' A PlotHeight of 0 is just raised to 1; any other value shows the meta display form and
        ' stores it back in the factory, leaving PlotHeight unchanged.
        If (GlobalSettings.PlotHeight = 0) Then
            GlobalSettings.PlotHeight = 1
        Else
            Dim factory As AppHost.FormFactory = AppHost.Forms
            Dim tempForm As Form = factory.GetMetaDisplayForm()
            ChartHelpers.ShowAndRestoreForm(tempForm)
            factory.SetMetaDisplayForm(CType(tempForm, MetaDisplayFrm))
        End If

        ' The registry write comes after the branch, so it records the value after any change, for
        ' example "1" when it was 0.
        ImageFactory.WriteToRegistry(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        Call StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Forwards the click by raising ActionButton's Click.
    ''' </summary>
    Private Sub OnProxyButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ActionButton.PerformClick()

    End Sub

    Private Sub OnCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheck.CheckedChanged

        ' Changes made while _eventsWired is False are ignored, and the preview keeps its current
        ' display mode.
        If _eventsWired Then
            Dim picture As PictureBox = PreviewPicture
            ChartHelpers.ApplyPictureDisplayMode(OptionCheck.Checked, picture, 0)
            PreviewPicture = CType(picture, PictureBoxNC)
        End If

    End Sub

    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNc1.Click
        ResourceParser.LoadTextEntries()

    End Sub

    Private Sub OnGraphicsTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCancelInteractive.CheckedChanged
        ' GraphicsInitType 0 or 1 sends the check state to IsPrinting, 2 sends it to IsSaved, and
        ' any other value leaves both unchanged.
        Select Case BoxPlot.SPL.GraphicsInitType
            Case 0, 1

                GlobalSettings.IsPrinting = Me.CheckCancelInteractive.Checked

            Case 2

                GlobalSettings.IsSaved = Me.CheckCancelInteractive.Checked

        End Select

    End Sub

End Class
End Namespace
