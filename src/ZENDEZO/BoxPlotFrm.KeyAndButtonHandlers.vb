' Handles keyboard and mouse input for the box-plot form. Clicking or arrowing through the orange
' buttons selects one and shows the footer control whose name carries the same number. The Run
' button gets hover styling and collapses or expands the panels when pressed with the mouse, Space
' or Enter. The remaining handlers store checkbox and plot-height settings, show the meta display
' form and forward the default button to CloseButton.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public Class BoxPlotFrm
    Inherits Form


    ''' <summary>
    ''' Only a left click changes the selection. The new button gets TabStop and IsSelected, and the
    ''' previous one loses both, so exactly one orange button stays tabbable.
    ''' </summary>
    Private Sub SelectButton(ByVal d As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then

            If CType(d, ButtonOrange) Is _activeOrangeButton Then ' Already selected. Save code by just exiting.
                Exit Sub
            End If

            'toggle selection change...
            _activeOrangeButton.IsSelected = False
            _activeOrangeButton.TabStop = False

            CType(d, ButtonOrange).TabStop = True
            CType(d, ButtonOrange).IsSelected = True

            'save selected for tracking...
            _activeOrangeButton = CType(d, ButtonOrange)
            ' _selectedIndex is the starting point for arrow-key navigation in ProcessCmdKey, so
            ' it must stay in step with _activeOrangeButton.
            _selectedIndex = Array.IndexOf(_buttons, d)

            Dim btnNum As Integer
            Dim ctlNum As Integer

            btnNum = Reporting.SeriesModule.ParseIntegerField(_activeOrangeButton.Name)

            ' The first footer control whose parsed name number equals the button's number is
            ' enabled and raised to the front. For example, a button and a panel that both parse
            ' to 2 are paired.
            For Each ctl As Control In Me.FooterBorderPanel.Controls
                ctlNum = Reporting.SeriesModule.ParseIntegerField(ctl.Name)
                If btnNum = ctlNum Then   'show this one
                    ctl.Enabled = True
                    ctl.BringToFront()
                    Exit For
                End If
            Next

            ' A second pass disables every footer control that does not match. Any extra control
            ' with the same number keeps its current Enabled state.
            For Each ctl As Control In Me.FooterBorderPanel.Controls
                ctlNum = Reporting.SeriesModule.ParseIntegerField(ctl.Name)
                If btnNum <> ctlNum Then
                    ctl.Enabled = False
                End If
            Next

        End If

    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Dim didWork As Boolean = False

        ' Up and Down are handled only while the selected orange button has focus. Any other focus
        ' lets the base class treat them normally.
        If keyData = Keys.Up Or keyData = Keys.Down Then
            Dim blnPanelHasFocus As Boolean = _activeOrangeButton.Focused

            If blnPanelHasFocus Then
                Select Case keyData
                    Case Is = Keys.Up
                        ' Walks backwards and skips disabled or hidden buttons. From index 3 with
                        ' button 2 disabled, selection lands on button 1. If none qualifies,
                        ' nothing changes, but the key is still consumed.
                        For i = _selectedIndex - 1 To 0 Step -1

                            If _buttons(i).Enabled And _buttons(i).Visible Then
                                ' A synthetic left-click is passed so the button check in
                                ' SelectButton succeeds.
                                SelectButton(_buttons(i), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                                Dim flagFocus As Boolean = _buttons(i).Focus
                                Exit For
                            End If
                        Next
                    Case Is = Keys.Down
                        For i = _selectedIndex + 1 To _buttonCount - 1
                            If _buttons(i).Enabled And _buttons(i).Visible Then
                                SelectButton(_buttons(i), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                                Dim flagFocus As Boolean = _buttons(i).Focus
                                Exit For
                            End If
                        Next
                End Select
                ' This is set even when no neighbouring button was found, so the arrow key never
                ' reaches the base handler while an orange button has focus.
                didWork = True
            End If
        Else
            ' Tab from RunButton jumps straight to CancelButton only when PlotWidth equals
            ' Nothing. Otherwise normal tab order applies.
            If keyData = Keys.Tab And Me.RunButton.Focused Then
                If Reporting.GlobalSettings.PlotWidth = Nothing Then
                    Dim flagfocus As Boolean = Me.CancelButton.Focus
                    didWork = True
                End If
            End If
        End If

        If didWork = False Then
            ' Unhandled keys fall through to the default processing.
            didWork = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return didWork

    End Function

    Private Sub SelectYes(sender As Object, e As EventArgs) Handles RunButton.MouseEnter
        Dim enteringFocus As Boolean = True
        Reporting.ChartHelpers.ApplyToggleButtonStyle(enteringFocus, RunButton)
    End Sub

    Private Sub SelectNo(sender As Object, e As EventArgs) Handles RunButton.MouseLeave

        Dim enteringFocus As Boolean = False
        Reporting.ChartHelpers.ApplyToggleButtonStyle(enteringFocus, RunButton)

    End Sub

    Private Sub ActivateOption(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RunButton.MouseDown

        If e.Button = MouseButtons.Left Then


            ' The comparison with Nothing chooses which collapse mode TogglePanelCollapse applies.
            Dim isEditPanel As Boolean = (Reporting.GlobalSettings.PlotWidth = Nothing)

            Reporting.ChartHelpers.TogglePanelCollapse(isEditPanel, RunButton, CurvedPanel, LegendPanel,
            ContentSplit)

        End If


    End Sub

    Private Sub OnOptionKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RunButton.KeyDown

        ' Space and Enter reuse the mouse-down path with a left-button argument.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            ActivateOption(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If

    End Sub

    Private Sub OnNextClick(sender As Object, e As EventArgs) Handles Btn_Detach.Click

        Dim mycount As Integer = Reporting.GlobalSettings.PlotHeight
        ' The first click, when PlotHeight is 0, only bumps it to 1. Later clicks show the meta
        ' display form instead.
        If mycount = 0 Then
            Reporting.GlobalSettings.PlotHeight += 1
        Else
            With Reporting.AppHost.Forms


                Dim metadisplayfrm As Form = .GetMetaDisplayForm()
                Reporting.ChartHelpers.ShowAndRestoreForm(metadisplayfrm)


                .SetMetaDisplayForm(metadisplayfrm)


            End With

        End If

        ' The current PlotHeight is written out on every click, and then the background update
        ' runs.
        Reporting.ImageFactory.WriteSetting(Reporting.ImageFactory.GridArea.Default2,
        Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(47450),
        Reporting.GlobalSettings.PlotHeight, True)

        RunBackgroundUpdate()

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it only runs where it is wired up elsewhere. It
    ''' simply clicks CloseButton.
    ''' </summary>
    Private Sub OnDefaultButtonClick(sender As Object, e As EventArgs)

        CloseButton.PerformClick()

    End Sub

    Private Sub OnCheckBoxChanged(sender As Object, e As EventArgs) Handles ShowGridCheckBox.CheckedChanged

        ' The _isReady guard stops checkbox changes made before the form is ready from altering
        ' the preview.
        If _isReady = True Then
            Reporting.ChartHelpers.ApplyPictureDisplayMode(ShowGridCheckBox.Checked, PreviewPictureBox, 0)
        End If

    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles ButtonControl3.Click
        Reporting.ResourceParser.LoadTextEntries()
    End Sub

    Private Sub SaveCheckBoxSettings(sender As Object, e As EventArgs) Handles CheckBoxControl2.CheckedChanged

        With InputData.SPL
            ' The graphics init type decides whether the checkbox sets IsPrinting or IsSaved. Any
            ' other type leaves both untouched.
            Select Case .GraphicsInitType
                Case Enums._GraphicsInitType.None, Enums._GraphicsInitType.PanelFrmNoData

                    Reporting.GlobalSettings.IsPrinting = CheckBoxControl2.Checked

                Case Enums._GraphicsInitType.PanelFrmData
                    Reporting.GlobalSettings.IsSaved = CheckBoxControl2.Checked

            End Select
        End With

    End Sub

End Class
End Namespace
