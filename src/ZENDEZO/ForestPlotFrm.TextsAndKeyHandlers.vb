' Loads localized captions for the menu buttons and tab-page header labels, drives menu selection
' by mouse and by arrow keys, and wires several buttons and checkboxes to shared settings and
' layout helpers. Controls are linked by the integer that SeriesModule.ParseIntegerField takes
' from their names. That number picks a control's caption slot, and it matches a menu button to
' the footer control it activates. _buttonOrangeExtra holds the current menu button: SelectButton
' replaces it, and ProcessCmdKey reads it to find the button above or below.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form


    ' Class Level Declarations


#Region "Keyboard Support"

    Private Sub LoadLocalizedTexts()
        Dim cnt As Control
        Dim iTmp As Integer

        ' Both caption arrays get indexes 0 to 18, and slot 0 is never filled. Every button in
        ' NcPanel and every PanelLabelTop on a tab page must parse to a number in that range, or
        ' the lookups below throw. Numbers with an empty-string slot get a blank caption.
        _selectedIndex = 18
        ReDim _buttonTexts(_selectedIndex)
        _buttonTexts(1) = StringTable.ReadString(16507)
        _buttonTexts(2) = StringTable.ReadString(72802)
        _buttonTexts(3) = StringTable.ReadString(6839)
        _buttonTexts(4) = StringTable.ReadString(183653)
        _buttonTexts(5) = StringTable.ReadString(24508)
        _buttonTexts(6) = StringTable.ReadString(53405)
        _buttonTexts(7) = StringTable.ReadString(64153)
        _buttonTexts(8) = ""
        _buttonTexts(9) = ""
        _buttonTexts(10) = StringTable.ReadString(40772)
        _buttonTexts(11) = ""
        _buttonTexts(12) = StringTable.ReadString(64214)
        _buttonTexts(13) = StringTable.ReadString(71307)
        _buttonTexts(14) = StringTable.ReadString(181224)
        _buttonTexts(15) = StringTable.ReadString(64243)
        _buttonTexts(16) = ""
        _buttonTexts(17) = ""
        _buttonTexts(18) = ""

        'set the label text for the tab pages.
        _panelLabelTexts = (New String(_selectedIndex) {})
        _panelLabelTexts(1) = StringTable.ReadString(16507)
        _panelLabelTexts(2) = StringTable.ReadString(72802)
        _panelLabelTexts(3) = StringTable.ReadString(6839)
        _panelLabelTexts(4) = StringTable.ReadString(183653)
        _panelLabelTexts(5) = StringTable.ReadString(24508)
        _panelLabelTexts(6) = StringTable.ReadString(53405)
        _panelLabelTexts(7) = StringTable.ReadString(64310)
        _panelLabelTexts(8) = ""
        _panelLabelTexts(9) = ""
        _panelLabelTexts(10) = StringTable.ReadString(155580)
        _panelLabelTexts(11) = ""
        _panelLabelTexts(12) = StringTable.ReadString(64516)
        _panelLabelTexts(13) = StringTable.ReadString(71307)
        _panelLabelTexts(14) = StringTable.ReadString(181224)
        _panelLabelTexts(15) = StringTable.ReadString(64581)
        _panelLabelTexts(16) = ""
        _panelLabelTexts(17) = ""
        _panelLabelTexts(18) = ""


        'loop through the buttons of the menu panel and set the text.
        For Each cnt In NcPanel.Controls
            If TypeOf cnt Is Button Then
                iTmp = SeriesModule.ParseIntegerField(cnt.Name)
                cnt.Text = _buttonTexts(iTmp)
            End If
        Next cnt

        'following will change top def label in all tab pages
        For Each page As TabPage In MainTabs.TabPages
            For Each cnt In page.Controls
                If TypeOf cnt Is RenlevoControls.PanelLabelTop Then
                    iTmp = SeriesModule.ParseIntegerField(cnt.Name)
                    CType(cnt, PanelLabelTop).LabelText = _panelLabelTexts(iTmp)
                End If
            Next
        Next


    End Sub

    Private Sub HideTab()

        With MainTabs

            ' Takes the fourth tab page, index 3. The page is stored in _items under TabPage52's
            ' name before it is removed, so the page object stays reachable after it leaves the
            ' tab control.
            _tabPageCurrent = .TabPages.Item(3)
            _items.Add(_tabPageCurrent, TabPage52.Name, Nothing, Nothing)

            MainTabs.Controls.Remove(_tabPageCurrent)

        End With

    End Sub

    'Handles the clicking of menu buttons.


    Private Sub SelectButton(ByVal sender As Object, ByVal e As MouseEventArgs)


        Dim Tname As String

        Dim TbtnName As String

        Dim MenuIndex As Integer

        Dim PagIndex As Integer

        Dim ctrlTmp As Control

        ' Only a left click selects. ProcessCmdKey also calls this with a synthetic left-button
        ' event, so keyboard moves follow the same path.
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim btnSender As ButtonOrange = CType(sender, ButtonOrange)

            ' Clicking the button that is already selected does nothing, which avoids redoing the
            ' footer passes.
            If btnSender Is _buttonOrangeExtra Then
                Exit Sub

            End If

            _buttonOrangeExtra.IsSelected = False 'unselect any selected buttons

            ' Only the selected menu button stays a tab stop, so Tab reaches the menu at the
            ' current choice and nowhere else.
            CType(_buttonOrangeExtra, Control).TabStop = False

            CType(btnSender, Control).TabStop = True

            btnSender.IsSelected = True 'highlight the new selected button

            _buttonOrangeExtra = btnSender 'store the latest button clicked

            TbtnName = _buttonOrangeExtra.Name

            MenuIndex = SeriesModule.ParseIntegerField(TbtnName)

            ' The first pass enables the footer control whose name parses to the same number as
            ' the button and brings it to the front. For a button whose name parses to 3, the
            ' footer control numbered 3 becomes the visible, active one.
            For Each ctrlTmp In FooterBorderPanel.Controls

                Tname = ctrlTmp.Name
                PagIndex = SeriesModule.ParseIntegerField(Tname)

                If MenuIndex = PagIndex Then

                    ctrlTmp.Enabled = True

                    ctrlTmp.BringToFront()

                    Exit For

                End If

            Next ctrlTmp

            ' The second pass disables every other footer control, so exactly the matching control
            ' stays usable. A footer control numbered like the button is left as it is.
            For Each ctrlTmp In FooterBorderPanel.Controls

                Tname = ctrlTmp.Name

                PagIndex = SeriesModule.ParseIntegerField(Tname)

                If MenuIndex <> PagIndex Then

                    ctrlTmp.Enabled = False

                End If

            Next ctrlTmp

        End If

    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim blnProcessed As Boolean

        Dim ctrlObj As Control ' Button

        ' Arrow keys are taken over only while the selected menu button has focus; otherwise they
        ' fall through to the base handler.
        If (keyData = Keys.Up) Or (keyData = Keys.Down) Then

            If _buttonOrangeExtra.Focused Then

                Select Case keyData
                    Case Keys.Up

                        For Each ctrlObj In NcPanel.Controls

                            If Not ctrlObj Is _buttonOrangeExtra And ctrlObj.Visible Then

                                If TypeOf ctrlObj Is ButtonOrange Then

                                    ' The neighbour above is a visible ButtonOrange whose bottom
                                    ' lies within one FootHeading height above the selected top.
                                    ' With the selected top at 100 and a heading height of 30, a
                                    ' button whose bottom is between 70 and 100 qualifies. The
                                    ' first match in control order wins.
                                    If ctrlObj.Bottom <= _buttonOrangeExtra.Top And ctrlObj.Bottom >= _buttonOrangeExtra.Top - FootHeading.Height Then

                                        SelectButton(ctrlObj, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)) 'raise the menu click event 

                                        ctrlObj.Focus()

                                        Exit For

                                    End If

                                End If

                            End If

                        Next ctrlObj

                    Case Keys.Down

                        For Each ctrlObj In NcPanel.Controls

                            If Not ctrlObj Is _buttonOrangeExtra And ctrlObj.Visible Then

                                If TypeOf ctrlObj Is ButtonOrange Then

                                    ' Mirror of the Up case: a visible ButtonOrange whose top lies
                                    ' between the selected bottom and that bottom plus one
                                    ' FootHeading height.
                                    If ctrlObj.Top >= _buttonOrangeExtra.Bottom And ctrlObj.Top <= _buttonOrangeExtra.Bottom + FootHeading.Height Then

                                        SelectButton(ctrlObj, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                                        ctrlObj.Focus()

                                        Exit For

                                    End If

                                End If

                            End If

                        Next ctrlObj

                End Select

                ' The key counts as handled even when no neighbour was found, so at the top or
                ' bottom button the arrow key does not reach the base handler.
                blnProcessed = True

            End If 'end of if selected button focused

        ElseIf (keyData = Keys.Tab) And Button02.Focused AndAlso GlobalSettings.PlotWidth = 0 Then 'if tab key is pressed on the button then move the focus to the cancel button

            ' When PlotWidth is 0, Tab on Button02 jumps straight to CancelButton instead of
            ' moving through the normal tab order.
            CancelButton.Focus()

            blnProcessed = True

        End If

        'if not process, send keystroke up the hierarchy or process it.
        If Not blnProcessed Then

            ' Keys not handled here go to the base Form, which keeps the normal shortcut and
            ' dialog-key handling.
            blnProcessed = MyBase.ProcessCmdKey(msg, keyData)

        End If

        Return blnProcessed

    End Function 'ProcessCmdKey
    ''' <summary>
    ''' Despite its name, this runs on MouseEnter: it applies the highlighted toggle style, and the
    ''' MouseLeave handler below removes it.
    ''' </summary>
    Private Sub OnPositiveButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button02.MouseEnter
        ChartHelpers.ApplyToggleButtonStyle(True, Button02)
    End Sub

    Private Sub OnNegativeButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button02.MouseLeave
        ChartHelpers.ApplyToggleButtonStyle(False, Button02)
    End Sub

    Private Sub RefreshLayout(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button02.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' The collapse helper gets whether PlotWidth is 0 as its flag, together with the
            ' button and the panels and split container it rearranges.
            ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, Button02, PanelCurved01, Panel09, SplitContainer01)

        End If

    End Sub

    Private Sub OnKeyDownActivate(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button02.KeyDown

        'requirement of pressing enter key.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then

            Me.RefreshLayout(sender, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

        End If

    End Sub

    Private Sub OnStartButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnDetach.Click

        ' A PlotHeight of 0 is raised to 1 without opening the form; any other value opens or
        ' restores MetaDisplayFrm and leaves the value unchanged. Either way the value is then
        ' written as text to the settings store and a redraw starts.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            ChartHelpers.ShowAndRestoreForm(My.Forms.MetaDisplayFrm)
        End If

        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        StartRedraw()
    End Sub


    Private Sub OnCheckboxChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox04.CheckedChanged
        ' The _isInitialized2 guard keeps checkbox changes made during form setup from changing
        ' the picture display mode.
        If _isInitialized2 Then
            ChartHelpers.ApplyPictureDisplayMode(CheckBox04.Checked, PictureBox01, 0)
        End If
    End Sub

    Private Sub OnRelayClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Forwards the event to Button03's click handlers, so both routes run the same code.
        Button03.PerformClick()
    End Sub

    Private Sub OnResetClick(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton.Click
        ResourceParser.LoadTextEntries()
    End Sub


    Private Sub OnGraphicsTypeChanged(sender As Object, e As EventArgs) Handles CancelInteractiveCheck.CheckedChanged
        ' The checkbox means different things depending on the graphics init type. Types 0 and 1
        ' store it in IsPrinting, type 2 stores it in IsSaved, and any other type ignores the
        ' change.
        Select Case PlotInput.SPL.GraphicsInitType


            Case 0, 1
                GlobalSettings.IsPrinting = CancelInteractiveCheck.Checked
            Case 2
                GlobalSettings.IsSaved = CancelInteractiveCheck.Checked
        End Select
    End Sub

#End Region

End Class
End Namespace
