' This form drives a panel switcher: a column of ButtonOrange controls in NcPanelOne chooses which
' panel in BlueBorderPanelTwo is active. Buttons, panels and captions are tied together only by
' the integer that SeriesModule.ParseIntegerField reads from each control's name. _btnOrangeSpare
' holds the selected button, and mouse clicks, synthetic clicks and Up/Down keys all change it
' through OnButtonMouseDown. LoadCaptions reaches labels through the tab pages, so labels only get
' text if it runs before MoveTabControlsToPanel moves them out. HoverButton's handlers collapse or
' expand the side panel and restyle the button on hover.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub MoveTabControlsToPanel()

        'Make this function transplant.

        For Each TP As System.Windows.Forms.TabPage In MainTabControl.TabPages
            ' Adding a control to BlueBorderPanelTwo removes it from TP.Controls, so the loop
            ' walks a copy to avoid changing the collection it enumerates.
            For Each CT As System.Windows.Forms.Control In New System.Collections.ArrayList(TP.Controls)
                BlueBorderPanelTwo.Controls.Add(CT)
            Next
        Next

        ' _currentPageIndex grows by one per ButtonOrange found, and each one gets the shared
        ' MouseDown handler.
        For Each CT As System.Windows.Forms.Control In Me.NcPanelOne.Controls

            If TypeOf CT Is ButtonOrange Then
                _currentPageIndex += 1
                AddHandler CT.MouseDown, AddressOf Me.OnButtonMouseDown
            End If

        Next

        ' A fake left click selects the first button and its panel. _btnOrangeSpare must already
        ' reference a button, because OnButtonMouseDown clears its state first; if it is already
        ' PlotOrangeButton01, nothing changes.
        Me.OnButtonMouseDown(Me.PlotOrangeButton01, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

        'End of that function transplant.

    End Sub


    Private Sub LoadCaptions()

        'This function is used to fill in the text of buttons and panels.

        _itemCount = 16

        ' ReDim with 16 gives indices 0 to 16; slot 0 stays empty so the slots match the numbers
        ' in control names.
        ReDim _buttonTexts(_itemCount)

        _buttonTexts(1) = StringTable.ReadString(16507)
        _buttonTexts(2) = StringTable.ReadString(40126)
        _buttonTexts(3) = StringTable.ReadString(6839)
        _buttonTexts(4) = StringTable.ReadString(9382)
        _buttonTexts(5) = StringTable.ReadString(24508)
        _buttonTexts(6) = StringTable.ReadString(64268)
        _buttonTexts(7) = StringTable.ReadString(64153)
        _buttonTexts(8) = StringTable.ReadString(64166)
        _buttonTexts(9) = StringTable.ReadString(63376)
        _buttonTexts(10) = StringTable.ReadString(40772)
        _buttonTexts(11) = StringTable.ReadString(320319)
        _buttonTexts(12) = StringTable.ReadString(64214)
        _buttonTexts(13) = StringTable.ReadString(39563)
        _buttonTexts(14) = StringTable.ReadString(64268)
        _buttonTexts(15) = StringTable.ReadString(64243)
        _buttonTexts(16) = StringTable.ReadString(64268)

        ReDim _labelTexts1(_itemCount)

        _labelTexts1(1) = StringTable.ReadString(16507)
        _labelTexts1(2) = StringTable.ReadString(40126)
        _labelTexts1(3) = StringTable.ReadString(6839)
        _labelTexts1(4) = StringTable.ReadString(9382)
        _labelTexts1(5) = StringTable.ReadString(24508)
        _labelTexts1(6) = StringTable.ReadString(64268)
        _labelTexts1(7) = StringTable.ReadString(64310)
        _labelTexts1(8) = StringTable.ReadString(64373)
        _labelTexts1(9) = StringTable.ReadString(63376)
        _labelTexts1(10) = StringTable.ReadString(64402)
        _labelTexts1(11) = StringTable.ReadString(320352)
        _labelTexts1(12) = StringTable.ReadString(64516)
        _labelTexts1(13) = StringTable.ReadString(39563)
        _labelTexts1(14) = StringTable.ReadString(64268)
        _labelTexts1(15) = StringTable.ReadString(64581)
        _labelTexts1(16) = StringTable.ReadString(64268)

        Dim Index As Integer

        For Each CT As System.Windows.Forms.Control In Me.NcPanelOne.Controls

            If TypeOf CT Is System.Windows.Forms.Button Then

                ' The Select always takes Case Else, so every Button in NcPanelOne gets a caption.
                ' If the parsed number is 3, it gets _buttonTexts(3); a number above 16 would
                ' throw.
                Select Case CT.Name
                    Case Else
                        Index = SeriesModule.ParseIntegerField(CT.Name)
                        CT.Text = _buttonTexts(Index)
                End Select

            End If

        Next

        For Each TP As System.Windows.Forms.TabPage In MainTabControl.TabPages
            For Each CT As System.Windows.Forms.Control In TP.Controls

                ' Only PanelLabelTop controls sitting directly on a tab page are labelled, using
                ' the same name-number lookup into _labelTexts1.
                If TypeOf CT Is PanelLabelTop Then

                    Select Case 1
                        Case Else
                            Index = SeriesModule.ParseIntegerField(CT.Name)
                            CType(CT, PanelLabelTop).LabelText = _labelTexts1(Index)
                    End Select

                End If

            Next
        Next

    End Sub


    Private Sub OnButtonMouseDown(ByVal _Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Right and middle clicks are ignored; the synthetic calls elsewhere always pass Left.
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim Radio As ButtonOrange
            ' The sender is converted implicitly, so anything other than a ButtonOrange raises a
            ' cast error.
            Radio = _Sender

            ' Clicking the button that is already selected does nothing.
            If Radio IsNot _btnOrangeSpare Then

                'Clear the status of the selected button.

                _btnOrangeSpare.IsSelected = False
                ' Only the selected button keeps TabStop, so tabbing into the column lands on the
                ' current choice.
                _btnOrangeSpare.TabStop = False

                'Set the status of Radio.

                Radio.TabStop = True
                Radio.IsSelected = True
                _btnOrangeSpare = Radio

                ' This number picks the panel whose name yields the same number.
                Dim Index As Integer = SeriesModule.ParseIntegerField(_btnOrangeSpare.Name)

                'Bring the right panel to front.

                For Each PL As System.Windows.Forms.Control In BlueBorderPanelTwo.Controls

                    ' The loop exits right after BringToFront, which reorders
                    ' BlueBorderPanelTwo.Controls. Disabling is left to a separate pass.
                    Dim CurIndex As Integer = SeriesModule.ParseIntegerField(PL.Name)

                    If Index = CurIndex Then
                        PL.Enabled = True
                        PL.BringToFront()
                        Exit For
                    End If

                Next

                For Each PL As System.Windows.Forms.Control In BlueBorderPanelTwo.Controls

                    Dim CurIndex As Integer = SeriesModule.ParseIntegerField(PL.Name)

                    ' Panels sharing the selected number are skipped here, so only one panel is
                    ' enabled after a switch.
                    If Index <> CurIndex Then
                        PL.Enabled = False
                    End If

                Next

            End If

        End If


    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim b As Boolean = False

        ' Arrow keys are handled only while the selected button has focus; otherwise they fall
        ' through to the base class.
        If keyData = System.Windows.Forms.Keys.Up Or keyData = System.Windows.Forms.Keys.Down Then

            If Me._btnOrangeSpare.Focused Then

                Select Case keyData

                    Case Windows.Forms.Keys.Up   'From Bottom to Top.

                        For Each ct As System.Windows.Forms.Control In Me.NcPanelOne.Controls

                            If ct IsNot Me._btnOrangeSpare Then

                                If ct.Visible Then
                                    If TypeOf ct Is ButtonOrange Then

                                        ' A neighbour above must end within TopHeadingLine.Height
                                        ' of the selected button's top. With Top 100 and a height
                                        ' of 30, a candidate's Bottom must lie between 70 and 100.
                                        If ct.Bottom <= _btnOrangeSpare.Top And ct.Bottom >= _btnOrangeSpare.Top - TopHeadingLine.Height Then
                                            'Change to ct

                                            OnButtonMouseDown(ct, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

                                            Dim bb As Boolean = ct.Focus()

                                            Exit For

                                        End If

                                    End If
                                End If

                            End If

                        Next

                    Case Windows.Forms.Keys.Down 'From Top to Bottom.

                        For Each ct As System.Windows.Forms.Control In Me.NcPanelOne.Controls

                            If ct IsNot Me._btnOrangeSpare Then

                                If ct.Visible Then

                                    If TypeOf ct Is ButtonOrange Then

                                        ' Mirror of the Up case: with Bottom 130 and a height of
                                        ' 30, a candidate's Top must lie between 130 and 160.
                                        If ct.Top >= _btnOrangeSpare.Bottom And ct.Top <= _btnOrangeSpare.Bottom + TopHeadingLine.Height Then
                                            'Change to ct

                                            OnButtonMouseDown(ct, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

                                            Dim bb As Boolean = ct.Focus()


                                            Exit For

                                        End If

                                    End If
                                End If

                            End If

                        Next

                End Select


                ' The key counts as handled even when no neighbour matched, so at either end of
                ' the column the arrow does nothing instead of moving focus.
                b = True

            End If

        ElseIf keyData = System.Windows.Forms.Keys.Tab And Me.HoverButton.Focused Then

            ' While PlotWidth is 0, Tab from HoverButton jumps straight to NcButtonTwo.
            If GlobalSettings.PlotWidth = 0 Then

                Dim bb As Boolean = NcButtonTwo.Focus()
                b = True

            End If

        End If

        ' Any key not consumed above gets the form's normal handling.
        If b = False Then b = MyBase.ProcessCmdKey(msg, keyData)

        Return b

    End Function

    ''' <summary>
    ''' Hovering over HoverButton switches its style on, and leaving switches it back.
    ''' </summary>
    Private Sub OnEnableClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles HoverButton.MouseEnter

        Call ChartHelpers.ApplyToggleButtonStyle(True, HoverButton)

    End Sub


    Private Sub OnDisableClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles HoverButton.MouseLeave

        Call ChartHelpers.ApplyToggleButtonStyle(False, HoverButton)

    End Sub

    Private Sub OnLayoutMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HoverButton.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' The collapse helper is told whether PlotWidth is 0 along with the controls it
            ' resizes.
            Call ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, HoverButton, CurvedPanel, ContentPanel, Me.SplitContainer01)

        End If

    End Sub

    Private Sub OnKeyDownActivate(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HoverButton.KeyDown

        If e.KeyData = Windows.Forms.Keys.Space Or e.KeyData = Windows.Forms.Keys.Return Then
            ' Space or Return on HoverButton acts exactly like a left click.
            Call OnLayoutMouseDown(sender, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If

    End Sub

    Private Sub OnNextStepClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click

        ' The first press only sets PlotHeight from 0 to 1; later presses show MetaDisplayForm
        ' instead.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else

            Call ChartHelpers.ShowAndRestoreForm(AppHost.Forms.MetaDisplayForm)

        End If

        ' The current PlotHeight is written to the profile on every press, then a background
        ' redraw starts.
        ImageFactory.WriteProfile(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        Call StartBackgroundRedraw()

    End Sub

    Private Sub OnProxyButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        ' This raises ConfirmButton's Click as though the user had clicked it.
        ConfirmButton.PerformClick()

    End Sub

    Private Sub OnPictureCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowGridCheck.CheckedChanged

        ' Check changes are ignored while _flagThree is False.
        If _flagThree Then

            Dim Toggle1 As Boolean = ShowGridCheck.Checked

            ChartHelpers.ApplyPictureDisplayMode(Toggle1, PictureBox01, 0)

        End If

    End Sub

    Private Sub OnGraphicsOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCancelInteractive.CheckedChanged

        ' The checkbox writes IsPrinting for None or PanelFrmNoData and IsSaved for PanelFrmData;
        ' any other init type leaves both settings unchanged.
        Select Case _inputData.SPL.GraphicsInitType
            Case Enums._GraphicsInitType.None, Enums._GraphicsInitType.PanelFrmNoData
                GlobalSettings.IsPrinting = CheckCancelInteractive.Checked
            Case Enums._GraphicsInitType.PanelFrmData
                GlobalSettings.IsSaved = CheckCancelInteractive.Checked
        End Select

    End Sub


End Class

End Namespace
