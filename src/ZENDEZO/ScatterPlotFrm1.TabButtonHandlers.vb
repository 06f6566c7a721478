' Drives the form's column of orange tab buttons and several toolbar controls. Clicking a tab
' makes it the selected button held in _tabButtonHidden, and the integer parsed from its name
' decides which control in the second border panel is enabled and brought to the front, while the
' rest are disabled. Up and Down keys move the selection to the neighbouring visible tab by
' calling the same click handler, so keyboard and mouse share one path. ButtonNC2 toggles the
' panel layout through ChartHelpers, and the controls handed to the helper are assigned back to
' their fields afterwards.
#Region "Imports Statements"

Imports Reporting

Imports RenlevoControls

#End Region

Namespace ZENDEZO

Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits Form

#Region "Method Internal Routines: ScatterPlotFrm1"

#Region "Method Routine: SelectButtonOnClick"

    ''' <summary>
    ''' Reacts only to the left button and relies on _tabButtonHidden already holding a button.
    ''' </summary>
    Private Sub SelectButtonOnClick(ByVal sender As Object, ByVal e As MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim btnClk As ButtonOrange = CType(sender, ButtonOrange)

            ' Clicking the tab that is already selected changes nothing.
            If btnClk IsNot _tabButtonHidden Then
                _tabButtonHidden.IsSelected = False

                ' Only the selected tab is a tab stop, so Tab enters the column at that button and
                ' arrow keys move within it.
                _tabButtonHidden.TabStop = False
                btnClk.TabStop = True

                btnClk.IsSelected = True
                _tabButtonHidden = btnClk

                Dim ctrlType As Integer
                ' The number parsed from the button's name is matched against numbers parsed from
                ' panel control names; a button whose name parses to 3 shows the control whose
                ' name also parses to 3.
                ctrlType = SeriesModule.ParseIntegerField(_tabButtonHidden.Name)


                ' The first pass enables and raises only the first matching control, because Exit
                ' For stops the loop there.
                For Each ctrl As Control In GetBorderPanel2().Controls

                    Dim btnType As Integer
                    btnType = SeriesModule.ParseIntegerField(ctrl.Name)


                    If ctrlType = btnType Then
                        ctrl.Enabled = True

                        ctrl.BringToFront()
                        Exit For
                    End If
                Next

                ' The second pass disables every control with a different number, so exactly the
                ' matching page stays usable.
                For Each ctrl As Control In GetBorderPanel2().Controls

                    Dim btnType As Integer
                    btnType = SeriesModule.ParseIntegerField(ctrl.Name)

                    If ctrlType <> btnType Then
                        ctrl.Enabled = False
                    End If
                Next

            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Up and Down are handled only while the selected tab has focus, and look for a visible orange
    ''' button whose edge lies within one FifthHeadingLine height; with the selected tab's top at
    ''' 200 and a height of 20, Up accepts a button whose bottom is between 180 and 200.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Dim result As Boolean = False

        If keyData = Keys.Up Or keyData = Keys.Down Then

            If _tabButtonHidden.Focused = True Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctrl As Control In GetContentPanel1().Controls
                            If ctrl IsNot _tabButtonHidden And ctrl.Visible = True Then
                                If TypeOf (ctrl) Is ButtonOrange Then
                                    If ctrl.Bottom <= _tabButtonHidden.Top And ctrl.Bottom >= _tabButtonHidden.Top - FifthHeadingLine.Height Then
                                        SelectButtonOnClick(ctrl, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Case Keys.Down
                        For Each ctrl As Control In GetContentPanel1().Controls
                            If ctrl IsNot _tabButtonHidden And ctrl.Visible = True Then
                                If TypeOf (ctrl) Is ButtonOrange Then
                                    If ctrl.Top >= _tabButtonHidden.Bottom And ctrl.Top <= _tabButtonHidden.Bottom + FifthHeadingLine.Height Then
                                        SelectButtonOnClick(ctrl, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                End Select

                ' The arrow key is consumed even when no neighbour is found, so focus does not
                ' leave the column.
                result = True
            End If
        ElseIf keyData = Keys.Tab And GetButtonNC2().Focused Then
            ' A PlotWidth of 0 marks the collapsed layout, where Tab from ButtonNC2 jumps straight
            ' to ResetButton.
            If GlobalSettings.PlotWidth = 0 Then

                ResetButton.Focus()
                result = True
            End If
        End If


        ' Keys not handled above go to the base form's processing.
        If result = False Then
            result = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return result

    End Function

    ''' <summary>
    ''' Hover on ButtonNC2 applies the active toggle style; leaving restores the inactive one.
    ''' </summary>
    Private Sub OnEnableClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonNC2.MouseEnter

        Dim btn As Button = GetButtonNC2()
        ChartHelpers.ApplyToggleButtonStyle(True, btn)
        SetButtonNC2(CType(btn, ButtonNC))

    End Sub

    Private Sub OnDisableClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonNC2.MouseLeave

        Dim btn As Button = GetButtonNC2()
        ChartHelpers.ApplyToggleButtonStyle(False, btn)
        SetButtonNC2(CType(btn, ButtonNC))

    End Sub

    Private Sub OnLayoutMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ButtonNC2.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' The helper receives the current collapsed state and the controls it rearranges.
            Dim isCollapsed As Boolean = GlobalSettings.PlotWidth = 0
            Dim btn As Button = GetButtonNC2()
            Dim curvedPanel As Panel = PanelCurvedNC1
            Dim panel As Panel = PanelNC9
            Dim splitter As SplitContainer = GetSplitContainer1()

            ChartHelpers.TogglePanelCollapse(isCollapsed, btn, curvedPanel, panel, splitter)

            ' The rearranged controls are written back into their fields after the helper call.
            SplitContainer1 = splitter
            PanelNC9 = CType(panel, PanelNC)
            PanelCurvedNC1 = CType(curvedPanel, PanelCurvedNC)
            SetButtonNC2(CType(btn, ButtonNC))

        End If

    End Sub

    Private Sub OnActivateKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ButtonNC2.KeyDown

        ' Space or Enter act like a left mouse press on the button.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then
            OnLayoutMouseDown(sender, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If

    End Sub

    Private Sub OnDisplayClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Detach.Click

        ' A PlotHeight of 0 is switched to 1 instead of showing the display form; otherwise the
        ' form is shown and restored.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            Dim factory As AppHost.FormFactory = AppHost.Forms
            Dim frm As Form = factory.GetMetaDisplayForm()
            ChartHelpers.ShowAndRestoreForm(frm)
            factory.SetMetaDisplayForm(CType(frm, MetaDisplayFrm))
        End If

        ' Either way the new PlotHeight is stored in the settings and a background redraw is
        ' started.
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        StartBackgroundRedraw()

    End Sub

    Private Sub OnProxyButtonClick(ByVal sender As Object, ByVal e As EventArgs)

        PrimaryButton.PerformClick()

    End Sub

    Private Sub OnPictureCheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxNC6.CheckedChanged

        ' Check changes raised before the form finishes initialising are ignored.
        If _isInitialized Then
            Dim isChecked As Boolean = CheckBoxNC6.Checked
            Dim pic As PictureBox = PictureBoxNC1
            ChartHelpers.ApplyPictureDisplayMode(isChecked, pic, 0)
            PictureBoxNC1 = CType(pic, PictureBoxNC)
        End If

    End Sub

    Private Sub OnResetClick(ByVal sender As Object, ByVal e As EventArgs)

        ResourceParser.LoadTextEntries()

    End Sub

#End Region

#Region "Property Page Routines: ScatterPlotFrm1"

#Region "Method Routine: OnGraphicsSettingChanged"

    Private Sub OnGraphicsSettingChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' GraphicsInitType 0 or 1 maps the checkbox to IsPrinting, 2 maps it to IsSaved, and other
        ' values change nothing.
        Select Case PlotInput.ScatterParms.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = GetLogScaleCheckBox().Checked
            Case 2
                GlobalSettings.IsSaved = GetLogScaleCheckBox().Checked
        End Select

    End Sub

#End Region

#End Region


End Class

End Namespace
