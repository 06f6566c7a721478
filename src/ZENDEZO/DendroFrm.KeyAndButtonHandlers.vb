' Routes keyboard and mouse input on the dendrogram form and stores the results in shared global
' settings. Up and Down move focus between vertically adjacent orange buttons in the content
' panel. Tab from the maximise button can jump straight to the print button. The maximise button's
' collapse state can be toggled by mouse or by keyboard. Other handlers limit the splitter
' position, switch the plot height mode before rerunning analysis, and save a checkbox value to
' the setting that matches the graphics init type.
Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Starts False; it is set only by a branch that consumes the key, and any other key goes
        ' to the base class.
        Dim procd As Boolean = 0
        ' Arrow up or down: jump between buttons.
        If keyData = Keys.Up Or keyData = Keys.Down Then
            ' Arrow keys are handled here only while the orange button has focus; otherwise they
            ' fall through to default processing.
            If _orangeButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctl As Control In ContentPanel.Controls
                            If ctl IsNot _orangeButton And ctl.Visible Then
                                If TypeOf ctl Is RENLEVO1.ButtonOrange Then
                                    ' A neighbour above is a visible orange button whose bottom
                                    ' lies within one heading-line height of this button's top,
                                    ' e.g. top 100 and height 20 accepts a bottom between 80 and
                                    ' 100; the first match in control order wins.
                                    If ctl.Bottom <= _orangeButton.Top And ctl.Bottom >= (_orangeButton.Top - HeadingLabelLine.Height) Then
                                        ' A simulated left mouse-down runs the same selection
                                        ' logic as a click before focus moves.
                                        TabButtonMouseDown(ctl, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ctl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Case Keys.Down
                        For Each ctl As Control In ContentPanel.Controls
                            If ctl IsNot _orangeButton And ctl.Visible Then
                                If TypeOf ctl Is RENLEVO1.ButtonOrange Then
                                    ' Mirrors the Up case: the neighbour's top must lie within one
                                    ' heading-line height below this button's bottom.
                                    If ctl.Top >= _orangeButton.Bottom And ctl.Top <= (_orangeButton.Bottom + HeadingLabelLine.Height) Then
                                        TabButtonMouseDown(ctl, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ctl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                End Select
                ' The key counts as consumed even when no neighbour matched, so focus stays on the
                ' current button.
                procd = True
            End If
            ' Tab
        ElseIf keyData = Keys.Tab And btnMax.Focused Then
            ' Only when PlotWidth is 0 does Tab skip to PrintButton; otherwise the normal tab
            ' order applies.
            If Reporting.GlobalSettings.PlotWidth = 0 Then
                PrintButton.Focus()
                procd = True
            End If
        End If

        If Not procd Then
            procd = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return procd
    End Function

    Private Sub EnableCurrentButton(ByVal d As Object, ByVal e As System.EventArgs) Handles btnMax.MouseEnter
        Reporting.ChartHelpers.ApplyToggleButtonStyle(True, btnMax)
    End Sub
    Private Sub DisableCurrentButton(ByVal d As Object, ByVal e As System.EventArgs) Handles btnMax.MouseLeave
        Reporting.ChartHelpers.ApplyToggleButtonStyle(False, btnMax)
    End Sub
    Private Sub HandleMouseDownLayout(ByVal d As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMax.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only the left button toggles, and whether PlotWidth is 0 is passed as the current
            ' collapse state.
            Reporting.ChartHelpers.TogglePanelCollapse(Reporting.GlobalSettings.PlotWidth = 0, btnMax, GoodPanel, buttonPanel, MaxRestorePanel)
        End If
    End Sub
    Private Sub ToggleModeAndNotify(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click
        ' A PlotHeight of 0 becomes 1; any other value is left unchanged and the meta display form
        ' is shown instead.
        Select Case Reporting.GlobalSettings.PlotHeight
            Case 0
                Reporting.GlobalSettings.PlotHeight = 1
            Case Else
                Reporting.ChartHelpers.ShowAndRestoreForm(My.Forms.MetaDisplayFrm)
        End Select
        ' Whichever branch ran, the current PlotHeight is written out as text and analysis is
        ' rerun.
        Reporting.ImageFactory.WriteValue(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(47450), CStr(Reporting.GlobalSettings.PlotHeight), True)
        RunAnalysis()
    End Sub

#Region "Dragbar"
    Private Sub ForwardClickToButton(ByVal d As Object, ByVal e As System.EventArgs)
        SaveButton2.PerformClick()
    End Sub
    Private Sub HandleKeyActivate(ByVal d As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnMax.KeyDown
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            ' Space and Enter reuse the mouse-down path with a synthetic left click, so keyboard
            ' and mouse behave alike.
            HandleMouseDownLayout(d, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

#End Region

    Private Sub OnSplitterMoved(ByVal d As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If _isInitialized Then
            ' Splitter moves are ignored until initialisation, and _dendroIndex2 is the upper
            ' bound, e.g. a drag to 350 with a limit of 300 snaps back to 300.
            If MainSplitter.SplitterDistance > _dendroIndex2 Then
                MainSplitter.SplitterDistance = _dendroIndex2
            End If
            ' Saves the clamped distance so later collapse handling uses the corrected value.
            _dendroIndex1 = MainSplitter.SplitterDistance
            Reporting.ChartHelpers.SetSplitPanelCollapse(_dendroIndex1, MainSplitter)
        End If
    End Sub
    ''' <summary>
    ''' Returns its results through ByRef parameters; TopBottom is not read.
    ''' </summary>
    Private Sub FillClusterGroup(ByRef txt As String, ByRef Gcs As Reporting.LegendStructures.FillGroupsStructure, ByRef isCol As Boolean, ByVal TopBottom As Enums._TopBottom)
        txt = Reporting.StringTable.ReadString(156049)
        Gcs = _dendro.Dendro.ClusterFill
        isCol = True
    End Sub
    Private Sub RunDefaultCommand(ByVal d As Object, ByVal e As System.EventArgs) Handles RunButton.Click
        Reporting.ResourceParser.LoadTextEntries()
    End Sub
    Private Sub SaveCheckboxSetting(ByVal d As Object, ByVal e As System.EventArgs) Handles AutoCheckBox.CheckedChanged
        ' GraphicsInitType 0 or 1 stores the checkbox in IsPrinting, 2 stores it in IsSaved, and
        ' any other value stores nothing.
        If DendroInput.SPL.GraphicsInitType = 0 OrElse DendroInput.SPL.GraphicsInitType = 1 Then
            Reporting.GlobalSettings.IsPrinting = AutoCheckBox.Checked
        ElseIf DendroInput.SPL.GraphicsInitType = 2 Then
            Reporting.GlobalSettings.IsSaved = AutoCheckBox.Checked
        End If
    End Sub
End Class
End Namespace
