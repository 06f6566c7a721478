' Fills menu-button captions and tab-page label texts from the string table, choosing each entry
' by the number parsed from the control's name, and keeps one orange menu button selected. That
' button's number decides which child of SecondBlueBorderPanel stays enabled and comes to the
' front. Up and Down arrows move the selection to the nearest visible orange button above or below
' by faking a left mouse-down. Tab from the help button is sent to SecondButtonNc when PlotWidth
' is 0. The remaining handlers restyle the help button, collapse panels, write global settings
' from checkboxes and restart the plot worker. _activeOrangeButton must be set before any arrow
' key or mouse-down reaches this code.
Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form


#Region "Paste this code in a new class named 'ButtonWorkshop'"

    Private Sub InitializeLabels()
        'Menu Screen Button Names and Text
        _intSetting2 = 11
        ' ReDim with upper bound 11 gives slots 0 through 11, so controls are numbered from 1 and
        ' slot 0 stays Nothing. A name that parses to a number above 11 makes the array access
        ' throw.
        ReDim _buttonTexts(_intSetting2)
        _buttonTexts(1) = Reporting.StringTable.ReadString(139365)
        _buttonTexts(2) = Reporting.StringTable.ReadString(133321)
        _buttonTexts(3) = Reporting.StringTable.ReadString(16507)
        _buttonTexts(4) = Reporting.StringTable.ReadString(24508)
        _buttonTexts(5) = Reporting.StringTable.ReadString(40126)
        _buttonTexts(6) = Reporting.StringTable.ReadString(39563)
        _buttonTexts(7) = Reporting.StringTable.ReadString(6839)
        _buttonTexts(8) = Reporting.StringTable.ReadString(40772)
        _buttonTexts(9) = Reporting.StringTable.ReadString(64214)
        _buttonTexts(10) = Reporting.StringTable.ReadString(83294)
        _buttonTexts(11) = Reporting.StringTable.ReadString(64243)

        ReDim _labelTexts(_intSetting2)
        _labelTexts(1) = Reporting.StringTable.ReadString(139365)
        _labelTexts(2) = Reporting.StringTable.ReadString(133321)
        _labelTexts(3) = Reporting.StringTable.ReadString(16507)
        _labelTexts(4) = Reporting.StringTable.ReadString(24508)
        _labelTexts(5) = Reporting.StringTable.ReadString(40126)
        _labelTexts(6) = Reporting.StringTable.ReadString(39563)
        _labelTexts(7) = Reporting.StringTable.ReadString(6839)
        ' Labels 1 to 7 reuse the button entries, while labels 8 to 11 read their own entries.
        _labelTexts(8) = Reporting.StringTable.ReadString(64402)
        _labelTexts(9) = Reporting.StringTable.ReadString(64516)
        _labelTexts(10) = Reporting.StringTable.ReadString(64310)
        _labelTexts(11) = Reporting.StringTable.ReadString(64581)
        ' Only direct children of NcPanel are visited. The Select has only Case Else, so every
        ' Button is captioned; for example, a button whose name parses to 3 gets _buttonTexts(3).
        For Each q As Control In Me.NcPanel.Controls
            If TypeOf (q) Is Button Then
                Select Case q.Name
                Case Else
                    Dim i As Integer = Reporting.SeriesModule.ParseIntegerField(q.Name)
                    q.Text = _buttonTexts(i)

                End Select
            End If
        Next

        ' Only controls placed directly on each tab page are checked; PanelLabelTop controls
        ' nested deeper keep their text.
        For Each page As TabPage In Me.ContourTabControl.TabPages
            For Each r As Control In page.Controls
                If TypeOf (r) Is PanelLabelTop Then
                    Dim i As Integer = Reporting.SeriesModule.ParseIntegerField(r.Name)
                    CType(r, PanelLabelTop).LabelText = _labelTexts(i)
                End If
            Next
        Next

    End Sub


    ''' <summary>
    ''' The synthetic calls from the arrow keys pass MouseButtons.Left so that they get past this
    ''' check. _activeOrangeButton must already be set before the first call.
    ''' </summary>
    Private Sub OnButtonMouseDown(d As Object, e As MouseEventArgs)
        Dim b As Integer
        ' Other mouse buttons are ignored. The arrow-key path passes Left so that it runs this
        ' code.
        If e.Button = MouseButtons.Left Then
            Dim btn As ButtonOrange = CType(d, ButtonOrange)
            ' Clicking the button that is already active changes nothing, so the panel state stays
            ' as it is.
            If Not btn Is _activeOrangeButton Then
                ' Selection and TabStop move together, so only the selected orange button is a tab
                ' stop and Tab focus lands on it.
                _activeOrangeButton.IsSelected = False
                _activeOrangeButton.TabStop = False
                btn.TabStop = True
                btn.IsSelected = True
                _activeOrangeButton = btn
                b = Reporting.SeriesModule.ParseIntegerField(_activeOrangeButton.Name)
                ' Enables and raises the first panel child whose number matches b. Exit For stops
                ' after that first match.
                For Each q As Control In Me.SecondBlueBorderPanel.Controls
                    Dim j As Integer = Reporting.SeriesModule.ParseIntegerField(q.Name)
                    If b = j Then
                        q.Enabled = True
                        q.BringToFront()
                        Exit For
                    End If
                Next

                ' The second pass disables every child whose number differs, leaving the matching
                ' panel as the usable one.
                For Each q As Control In Me.SecondBlueBorderPanel.Controls
                    Dim j As Integer = Reporting.SeriesModule.ParseIntegerField(q.Name)
                    If Not (b = j) Then
                        q.Enabled = False
                    End If
                Next

            End If
        End If
    End Sub

    'This sub handles the tab key cycle to allow looping of buttons
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' True means the key was consumed here; False hands it to the base form handling at the
        ' end.
        Dim rVal As Boolean = False
        If (keyData = Keys.Up Or keyData = Keys.Down) Then
            ' Arrows are handled only while the active orange button has focus; otherwise they
            ' fall through to the base handling.
            If _activeOrangeButton.Focused Then

                Select Case keyData
                    Case Keys.Up

                        For Each button As Control In Me.NcPanel.Controls

                            'Not a certain button
                            If Not button Is _activeOrangeButton And button.Visible AndAlso TypeOf button Is ButtonOrange Then

                                'Within a buttonheight above the selected control
                                If Not button.Bottom > _activeOrangeButton.Top And button.Bottom >= _activeOrangeButton.Top - Me.HeadingLineOne.Height Then
                                    ' Reuses the mouse-down selection logic, then moves focus to
                                    ' the new button.
                                    Call OnButtonMouseDown(button, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                    Dim bu As Boolean = button.Focus
                                    Exit For
                                End If
                            End If
                        Next

                    Case Keys.Down
                        For Each button As Control In Me.NcPanel.Controls

                            'Not a certain button
                            If Not button Is _activeOrangeButton And button.Visible AndAlso TypeOf button Is ButtonOrange Then

                                'Within a buttonheight below the selected control
                                If Not button.Top < _activeOrangeButton.Bottom And button.Top <= _activeOrangeButton.Bottom + Me.HeadingLineOne.Height Then
                                    Call OnButtonMouseDown(button, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                    Dim bu As Boolean = button.Focus
                                    Exit For
                                End If
                            End If
                        Next
                End Select
                ' Set even when no neighbour was found, so an arrow at the top or bottom of the
                ' menu is swallowed rather than moving focus by default.
                rVal = True
            End If
        ElseIf (keyData = Keys.Tab And Me.GetHelpButton().Focused) Then
            ' Tab is redirected only when PlotWidth is 0; otherwise the normal tab order applies.
            If Reporting.GlobalSettings.PlotWidth = 0 Then
                Dim doit As Boolean = Me.SecondButtonNc.Focus
                rVal = True
            End If
        End If

        If rVal = False Then
            rVal = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return rVal
    End Function

    ''' <summary>
    ''' Mouse enter applies the True style and mouse leave the False style. The button is read
    ''' through GetHelpButton and written back through SetHelpButton.
    ''' </summary>
    Private Sub OnEnableAllClick(d As Object, e As EventArgs) Handles helpButton.MouseEnter
        Dim focus As Boolean = True
        Dim helpButton As Button = Me.GetHelpButton()
        Reporting.ChartHelpers.ApplyToggleButtonStyle(focus, helpButton)
        Me.SetHelpButton(CType(helpButton, ButtonNC))
    End Sub

    Private Sub OnDisableAllClick(d As Object, e As EventArgs) Handles helpButton.MouseLeave
        Dim focus As Boolean = False
        Dim helpButton As Button = Me.GetHelpButton()
        Reporting.ChartHelpers.ApplyToggleButtonStyle(focus, helpButton)
        Me.SetHelpButton(CType(helpButton, ButtonNC))
    End Sub

    Private Sub OnRefreshMouseDown(d As Object, e As MouseEventArgs) Handles helpButton.MouseDown
        If e.Button = MouseButtons.Left Then
            ' b is True when PlotWidth is 0. The panels are passed as locals and written back to
            ' the form's members afterwards, cast to their declared types.
            Dim b As Boolean = Reporting.GlobalSettings.PlotWidth = 0
            Dim helpButton As Button = Me.GetHelpButton()
            Dim curvedPanel As Panel = Me.CurvedPanel
            Dim axisPanel As Panel = Me.AxisPanel
            Dim mainSplit As SplitContainer = Me.MainSplitContainer
            Reporting.ChartHelpers.TogglePanelCollapse(b, helpButton, curvedPanel, axisPanel, mainSplit)
            MainSplitContainer = mainSplit
            AxisPanel = CType(axisPanel, PanelNC)
            CurvedPanel = CType(curvedPanel, PanelCurvedNC)
            Me.SetHelpButton(CType(helpButton, ButtonNC))
        End If
    End Sub

    Private Sub OnKeyDownActivate(d As Object, e As KeyEventArgs) Handles helpButton.KeyDown
        ' KeyData must equal the bare key, so Space or Enter pressed with a modifier does not
        ' activate.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            Call Me.OnRefreshMouseDown(d, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub OnHelpClick2(d As Object, e As EventArgs) Handles Btn_Detach.Click
        ' When PlotHeight is 0 it is only set to 1; otherwise the meta display form is shown and
        ' restored. In both cases the current PlotHeight is stored as text and the plot worker
        ' restarts.
        Dim i As Integer = Reporting.GlobalSettings.PlotHeight
        If i = 0 Then
            Reporting.GlobalSettings.PlotHeight = 1
        Else
            Dim sessionf As Reporting.AppHost.FormFactory = Reporting.AppHost.Forms
            Dim metaDisplay As Form = sessionf.GetMetaDisplayForm()
            Reporting.ChartHelpers.ShowAndRestoreForm(metaDisplay)
            sessionf.SetMetaDisplayForm(CType(metaDisplay, MetaDisplayFrm))
        End If

        Reporting.ImageFactory.UpdateSetting(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(47450), CType(Reporting.GlobalSettings.PlotHeight, String), True)
        Me.StartPlotWorker()
    End Sub

    Private Sub OnDefaultButtonClick(d As Object, e As EventArgs)
        ' Clicks whatever the form's CancelButton is; the cast requires it to be a Button.
        Dim but As Button = CType(Me.CancelButton, Button)
        but.PerformClick()
    End Sub

    Private Sub OnCheckBoxChanged(d As Object, e As EventArgs) Handles ContoursCheckBox.CheckedChanged
        ' The guard skips the change while the form is still being set up, before _initialized is
        ' set.
        If _initialized Then
            Dim newVal As Boolean = CType(Me.ContoursCheckBox, CheckBox).Checked
            Dim previewBox As PictureBox = Me.PreviewPictureBox
            Reporting.ChartHelpers.ApplyPictureDisplayMode(newVal, previewBox, 0)
            PreviewPictureBox = CType(previewBox, PictureBoxNC)
        End If
    End Sub

    Private Sub OnResetClick(d As Object, e As EventArgs) Handles Button34.Click
        Reporting.ResourceParser.LoadTextEntries()
    End Sub

    Private Sub OnGraphicsInitTypeChanged(d As Object, e As EventArgs) Handles Check_CancelInteractive.CheckedChanged
        ' The checkbox sets IsPrinting for None and PanelFrmNoData and IsSaved for PanelFrmData.
        ' Any other init type leaves both settings unchanged.
        Select Case PlotInput.SPL.GraphicsInitType
            Case Enums._GraphicsInitType.None, Enums._GraphicsInitType.PanelFrmNoData
                Reporting.GlobalSettings.IsPrinting = CType(Me.Check_CancelInteractive, CheckBox).Checked
            Case Enums._GraphicsInitType.PanelFrmData
                Reporting.GlobalSettings.IsSaved = CType(Me.Check_CancelInteractive, CheckBox).Checked
        End Select
    End Sub


#End Region
End Class
End Namespace
