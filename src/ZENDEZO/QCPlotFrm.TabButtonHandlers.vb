' Lets a column of orange buttons in NcPanel act as a tab strip over content taken out of
' MainTabControl's pages and placed in SecondBlueBorderPanel, and handles the form's other buttons
' and check boxes. Each button is matched to its content by the integer that
' SeriesModule.ParseIntegerField reads from each control's Name. Selecting a button enables and
' raises the content with the same number and disables the rest. LoadLocalizedTexts uses the same
' numbers to label buttons and page headers, and it reaches the headers only while they are still
' on the tab pages, before SetupButtonGroup moves them. Setup, mouse clicks and Up/Down keys all
' select through SelectButton, which keeps _selectedTabButton as the one selected button that can
' take focus by Tab.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub SetupButtonGroup()
        For Each tabpg As TabPage In MainTabControl.TabPages
            ' The controls are copied into an ArrayList first because adding a control to another
            ' parent removes it from tabpg.Controls, and changing the live collection inside the
            ' loop would break the iteration.
            For Each childctrl As Control In New System.Collections.ArrayList(tabpg.Controls)
                SecondBlueBorderPanel.Controls.Add(childctrl)
            Next
        Next
        For Each ctrl As Control In NcPanel.Controls
            If TypeOf ctrl Is ButtonOrange Then
                ' _tabIndex goes up by one for each orange button, starting from whatever value it
                ' already held.
                _tabIndex = _tabIndex + 1
                AddHandler ctrl.MouseDown, AddressOf SelectButton
            End If
        Next
        ' The click is made up as a left button press so that it passes SelectButton's button
        ' check and follows the same path as a real click.
        SelectButton(FifthOrangeButton, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Sub LoadLocalizedTexts()
        ' 13 is the upper bound for both arrays, so each has slots 0 to 13 and slot 0 is never
        ' filled. A control whose name parses to a number outside 0 to 13 raises
        ' IndexOutOfRangeException in the loops below.
        _zoomLevel = 13
        ReDim _symbolNames(_zoomLevel)
        ' Slots 1 and 3 both show _headerText, and slot 4 is an empty caption.
        _symbolNames(1) = _headerText
        _symbolNames(2) = StringTable.ReadString(78191)
        _symbolNames(3) = _headerText
        _symbolNames(4) = ""
        _symbolNames(5) = StringTable.ReadString(16507)
        _symbolNames(6) = StringTable.ReadString(24508)
        _symbolNames(7) = StringTable.ReadString(40126)
        _symbolNames(8) = StringTable.ReadString(39563)
        _symbolNames(9) = StringTable.ReadString(6839)
        _symbolNames(10) = StringTable.ReadString(40772)
        _symbolNames(11) = StringTable.ReadString(64214)
        _symbolNames(12) = StringTable.ReadString(83294)
        _symbolNames(13) = StringTable.ReadString(64243)
        ReDim _trendLineNames(_zoomLevel)
        ' The page titles mostly reuse the button caption strings. Slots 1 and 3 put _mainTitle in
        ' front of the same string, and slots 10 to 13 read different entries.
        _trendLineNames(1) = _mainTitle & StringTable.ReadString(233900)
        _trendLineNames(2) = StringTable.ReadString(78191)
        _trendLineNames(3) = _mainTitle & StringTable.ReadString(233900)
        _trendLineNames(4) = ""
        _trendLineNames(5) = StringTable.ReadString(16507)
        _trendLineNames(6) = StringTable.ReadString(24508)
        _trendLineNames(7) = StringTable.ReadString(40126)
        _trendLineNames(8) = StringTable.ReadString(39563)
        _trendLineNames(9) = StringTable.ReadString(6839)
        _trendLineNames(10) = StringTable.ReadString(64402)
        _trendLineNames(11) = StringTable.ReadString(64516)
        _trendLineNames(12) = StringTable.ReadString(64310)
        _trendLineNames(13) = StringTable.ReadString(64581)
        For Each ctrl As Control In NcPanel.Controls
            If TypeOf ctrl Is Button Then
                Dim ctrlindx As Integer
                ' The Select has only Case Else, so its body runs for every Button.
                Select Case ctrlindx
                    Case Else
                        ' For example, a Button whose name parses to 7 gets the caption
                        ' _symbolNames(7).
                        ctrlindx = SeriesModule.ParseIntegerField(ctrl.Name)
                        ctrl.Text = _symbolNames(ctrlindx)
                End Select
            End If
        Next
        ' This loop reads the tab pages, so it finds PanelLabelTop headers only if it runs before
        ' SetupButtonGroup moves them out.
        For Each tabpg As TabPage In MainTabControl.TabPages
            For Each childctrl As Control In tabpg.Controls
                If TypeOf childctrl Is PanelLabelTop Then
                    Dim ctrlindx As Integer
                    ctrlindx = SeriesModule.ParseIntegerField(childctrl.Name)
                    CType(childctrl, PanelLabelTop).LabelText = _trendLineNames(ctrlindx)
                End If
            Next
        Next
    End Sub

    Private Sub SelectButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Dim newSelButtonNC As ButtonOrange = CType(sender, ButtonOrange)
            ' Pressing the button that is already selected changes nothing.
            If newSelButtonNC IsNot _selectedTabButton Then
                _selectedTabButton.IsSelected = False
                ' Only the selected button keeps TabStop, so Tab lands on that one button and the
                ' arrow keys handle moving between buttons.
                _selectedTabButton.TabStop = False
                newSelButtonNC.TabStop = True
                newSelButtonNC.IsSelected = True
                _selectedTabButton = newSelButtonNC
                Dim selindx As Integer = SeriesModule.ParseIntegerField(_selectedTabButton.Name)
                ' Only the first control with the selected number is enabled and brought to the
                ' front, because the loop exits after it.
                For Each ctrl As Control In SecondBlueBorderPanel.Controls
                    Dim ctrlindx As Integer = SeriesModule.ParseIntegerField(ctrl.Name)
                    If selindx = ctrlindx Then
                        ctrl.Enabled = True
                        ctrl.BringToFront()
                        Exit For
                    End If
                Next
                ' This second pass disables every control with a different number. Any later
                ' control that shares the selected number keeps its current Enabled state.
                For Each ctrl As Control In SecondBlueBorderPanel.Controls
                    Dim ctrlindx As Integer = SeriesModule.ParseIntegerField(ctrl.Name)
                    If selindx <> ctrlindx Then
                        ctrl.Enabled = False
                    End If
                Next
            End If
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim Handled As Boolean = False
        ' keyData includes modifier bits, so Shift+Up and other combinations don't match here and
        ' go on to the base class.
        If keyData = Keys.Up Or keyData = Keys.Down Then
            If _selectedTabButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctrl As Control In NcPanel.Controls
                            If ctrl IsNot _selectedTabButton And ctrl.Visible Then
                                If TypeOf ctrl Is ButtonOrange Then
                                    ' For example, if the selected button's Top is 100 and
                                    ' TitleLine.Height is 20, the first visible orange button
                                    ' whose Bottom is between 80 and 100 is chosen. When several
                                    ' match, the order of NcPanel.Controls decides which one.
                                    If ctrl.Bottom <= _selectedTabButton.Top And ctrl.Bottom >= _selectedTabButton.Top - TitleLine.Height Then
                                        SelectButton(ctrl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                        ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Case Keys.Down
                        For Each ctrl As Control In NcPanel.Controls
                            If ctrl IsNot _selectedTabButton And ctrl.Visible Then
                                If TypeOf ctrl Is ButtonOrange Then
                                    If ctrl.Top >= _selectedTabButton.Bottom And ctrl.Top <= _selectedTabButton.Bottom + TitleLine.Height Then
                                        SelectButton(ctrl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                        ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                End Select
                ' The key counts as handled even when no neighbouring button is found, so arrow
                ' keys at either end of the strip are swallowed instead of moving focus elsewhere.
                Handled = True
            End If
        ElseIf keyData = Keys.Tab And Me.ButtonDone.Focused Then
            If GlobalSettings.PlotWidth = 0 Then
                SecondNcButton.Focus()
                Handled = True
            End If
        End If
        If Not Handled Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Hovering over ButtonDone turns its highlight style on, and leaving it turns the style off.
    ''' </summary>
    Private Sub OnSelectAllClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDone.MouseEnter
        ChartHelpers.ApplyToggleButtonStyle(True, ButtonDone)
    End Sub

    Private Sub OnDeselectAllClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDone.MouseLeave
        ChartHelpers.ApplyToggleButtonStyle(False, ButtonDone)
    End Sub

    Private Sub ToggleSelection(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonDone.MouseDown
        If e.Button = MouseButtons.Left Then
            ' The condition PlotWidth = 0 is passed as the flag that tells TogglePanelCollapse how
            ' to set the zoom panels and split container.
            ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, ButtonDone, PanelZoomMain, PanelZoomOuter, SplitContainerGraphicsMain)
        End If
    End Sub

    Private Overloads Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ButtonDone.KeyDown
        ' Space and Enter go through the mouse handler with a made-up left click, so the keyboard
        ' gives the same toggle.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            ToggleSelection(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub OnPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click
        ' When PlotHeight is 0, a click only sets it to 1. When it is not 0, the click shows and
        ' restores the meta display form and stores it back in the factory. Both paths then write
        ' PlotHeight as text to the journal and run RunPlotWorker again.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            Dim factory As AppHost.FormFactory = AppHost.Forms
            Dim displayfrm As Form = factory.GetMetaDisplayForm()
            ChartHelpers.ShowAndRestoreForm(displayfrm)
            factory.SetMetaDisplayForm(CType(displayfrm, MetaDisplayFrm))
        End If
        ImageFactory.JournalWriteLine(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        RunPlotWorker()
    End Sub

    Private Sub OnProxyButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Raises ButtonCancel's Click as though the user had pressed it, so its own handlers run.
        CType(ButtonCancel, Button).PerformClick()
    End Sub

    Private Sub OnPictureCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoUIChkBx.CheckedChanged
        ' Check changes raised before _initialized is set are ignored.
        If _initialized Then
            Dim chkd As Boolean = CType(NoUIChkBx, CheckBox).Checked
            ChartHelpers.ApplyPictureDisplayMode(chkd, PictureBox, 0)
        End If
    End Sub

    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button47.Click
        ResourceParser.LoadTextEntries()
    End Sub

    Private Sub OnGraphicsTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox52.CheckedChanged
        ' For GraphicsInitType 0 or 1 the check box sets IsPrinting, and for 2 it sets IsSaved.
        ' Any other value makes the change have no effect.
        Select Case PlotInput.SPL.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = CType(GetCheckBox52(), CheckBox).Checked
            Case 2
                GlobalSettings.IsSaved = CType(GetCheckBox52(), CheckBox).Checked
        End Select
    End Sub
End Class
End Namespace
