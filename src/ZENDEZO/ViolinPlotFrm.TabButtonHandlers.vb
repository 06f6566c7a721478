' Replaces the form's tab control with a column of orange buttons, and keeps the legend's value
' labels in step with the plot's lines and reference lines. InitializeButtons moves every tab
' page's controls into SecondBlueBorderPanel, hides the tab control, hooks each ButtonOrange's
' MouseDown to SelectButton and fills _tabButtonArray. That array's order, not the screen layout,
' drives Up/Down stepping in ProcessCmdKey. Buttons, panel children and text arrays are tied
' together by the number that SeriesModule.ParseIntegerField pulls from each control's name.
' SelectButton reads _selectedTabButton, so it must be set before the first selection.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds ValueLabels2 so it has one entry per line plus one per extra line. Line entries
    ''' keep their old position. Extra-line entries are matched to old entries by RefLineLabel, so
    ''' they keep their settings even if their order changed. For example, with NumLines = 3 and two
    ''' extra lines, slots 0 to 3 are copied straight across, the extra lines land in slots 4 and 5,
    ''' and NumVLab becomes 5.
    ''' </summary>
    Private Sub RebuildLegend()
        Dim StopI As Integer
        Dim OldNumVLab As Integer = _violinPlot.Legend.NumVLab
        ' Sized OldNumVLab + 1, so it holds indexes 0 to OldNumVLab, which is every old entry.
        Dim LegLab(OldNumVLab) As LegendStructures.LegendGroupType
        Dim FoundIndex As Integer
        Dim SearchName As String
        Dim StopJ As Integer

        Dim I, J, K As Integer
        For I = 0 To _violinPlot.Legend.NumVLab
            LegLab(I) = _violinPlot.Legend.ValueLabels2(I).Clone
        Next
        'Legend VLab is reinitiated to erase the labels that are not in use.
        'Saves the labels into LegLab
        _violinPlot.Legend.NumVLab = _violinPlot.NumLines + _violinPlot.NumExtraLines
        ' ReDim without Preserve discards every old entry, which is why they were cloned into
        ' LegLab first.
        ReDim _violinPlot.Legend.ValueLabels2(_violinPlot.Legend.NumVLab)
        'Redim sets the correct size
        For J = 0 To _violinPlot.NumLines
            ' Assumes the old list had at least NumLines + 1 entries; LegLab has no slot beyond
            ' OldNumVLab.
            _violinPlot.Legend.ValueLabels2(J) = LegLab(J).Clone
        Next J
        'labels that are in use are copied back.
        StopI = _violinPlot.NumLines
        For K = 1 To _violinPlot.NumExtraLines
            SearchName = _violinPlot.ExtraLines(K).Label
            ' Zero works as "not found" because the search below starts at NumLines + 1, which is
            ' at least 1.
            FoundIndex = 0
            ' Only old extra-line slots are searched, and the loop does not exit early, so when
            ' several old labels share a name the last one wins.
            For StopJ = _violinPlot.NumLines + 1 To OldNumVLab
                If SearchName = LegLab(StopJ).RefLineLabel Then
                    FoundIndex = StopJ
                End If
            Next StopJ
            ' StopI runs from NumLines + 1 upward, so extra line K always lands in slot NumLines +
            ' K.
            StopI = StopI + 1
            If FoundIndex > 0 Then
                _violinPlot.Legend.ValueLabels2(StopI) = LegLab(FoundIndex).Clone
                'Labels that match a reference line are copied back
            Else
                'Labels without a matching reference line are initialized
                With _violinPlot.Legend.ValueLabels2(StopI)
                    .TxT.SetText(1, SearchName)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    ' A newly created reference-line label starts hidden, with length 20 and width
                    ' 1, and with its text and RefLineLabel set to the extra line's label.
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = SearchName
                End With
            End If
        Next K
        ' Passes one less than the new NumVLab.
        BuildRefVLabCombo(_violinPlot.Legend.NumVLab - 1)

    End Sub

    ''' <summary>
    ''' Maps the three radio buttons to HP.BinType 0, 1 or 2, and enables only the panel or spin box
    ''' that belongs to that choice. If none is checked, nothing changes.
    ''' </summary>
    Private Sub ApplyBinType()

        If RadioButton42.Checked Then
            _violinPlot.HP.BinType = 0
            Panel20.Enabled = False
            Panel32.Enabled = False
            Label483.Enabled = True
            GetSpinBox50().Enabled = True
        ElseIf RadioButton46.Checked Then
            _violinPlot.HP.BinType = 1
            Panel20.Enabled = True
            Panel32.Enabled = False
            If _isReady = True Then
                ' Only read once the form is ready, so loading the form does not overwrite the
                ' stored count. Abs turns a negative spin value such as -7 into 7.
                _violinPlot.HP.BinCountIn = System.Math.Abs(Convert.ToInt32(SpinBox26.Value))
            End If
            Label483.Enabled = False
            GetSpinBox50().Enabled = False
        ElseIf RadioButton44.Checked Then
            _violinPlot.HP.BinType = 2
            Panel20.Enabled = False
            Panel32.Enabled = True
            Label483.Enabled = False
            GetSpinBox50().Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With ShowBorder at 0 the quartile option is disabled and linear is forced on. Otherwise
    ''' quartile is only re-enabled, and the current choice is left as it is.
    ''' </summary>
    Private Sub UpdateErrorBarState()
        If (_violinPlot.ErrBar.ShowBorder = 0) Then
            LinearRadioButton.Checked = True
            QuartileRadioButton.Enabled = False
        Else
            QuartileRadioButton.Enabled = True
        End If
    End Sub

    Private Sub InitializeButtons()
        For Each TabPageTemp As TabPage In GetTabControl().TabPages
            ' The loop walks a copy of the collection. Adding a control to another parent removes
            ' it from TabPageTemp.Controls, which would change the collection while it is being
            ' enumerated.
            For Each ControlTemp As Control In New System.Collections.ArrayList(TabPageTemp.Controls)
                SecondBlueBorderPanel.Controls.Add(ControlTemp)
            Next
        Next
        'Copy the controls from the tabs to this new panel.
        GetTabControl().Enabled = False
        GetTabControl().Visible = False
        For Each SubControl As Control In NcPanel.Controls
            ' _tabIndex counts the ButtonOrange controls in NcPanel, and it later bounds the
            ' Down-key search.
            If TypeOf (SubControl) Is ButtonOrange Then
                'Used to selection of button.
                _tabIndex += 1
                AddHandler SubControl.MouseDown, AddressOf SelectButton
            End If
        Next
        ' The fixed assignments below reach index 17, so this needs at least 18 counted buttons.
        ' Their order sets the sequence that the Up and Down keys step through.
        ReDim _tabButtonArray(_tabIndex - 1)
        _tabButtonArray(0) = ButtonOrange01
        _tabButtonArray(1) = ButtonOrange1
        _tabButtonArray(2) = OrangeButton
        _tabButtonArray(3) = OrangeButtonFour
        _tabButtonArray(4) = Orange25
        _tabButtonArray(5) = OrangeButtonSix
        _tabButtonArray(6) = Orange49
        _tabButtonArray(7) = OrangeButtonSeven
        _tabButtonArray(8) = OrangeButtonFive
        _tabButtonArray(9) = OrangeButtonNine
        _tabButtonArray(10) = OrangeButtonThree
        _tabButtonArray(11) = Orange26
        _tabButtonArray(12) = OrangeButtonTen
        _tabButtonArray(13) = OrangeButtonEight
        _tabButtonArray(14) = OrangeButtonTwo
        _tabButtonArray(15) = Orange01
        _tabButtonArray(16) = OrangeButtonOne
        _tabButtonArray(17) = Orange24

        ' Picks the starting page from the plot kind. The synthetic left-click passes
        ' SelectButton's button check. Any other kind leaves the earlier selection in place.
        Select Case _violinPlot.PlotType
            Case Enums.PlotKind.Third
                SelectButton(ButtonOrange1, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Case Enums.PlotKind.First2
                SelectButton(OrangeButton, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Case Enums.PlotKind.Fifth
                SelectButton(OrangeButtonFour, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Case Enums.PlotKind.Second
                SelectButton(Orange25, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Case Enums.PlotKind.Sixth
                SelectButton(OrangeButtonSix, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Case Enums.PlotKind.Fourth
                SelectButton(Orange49, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End Select
    End Sub

    ''' <summary>
    ''' Hides the first button and shows the six plot-kind buttons. Because ProcessCmdKey skips
    ''' invisible buttons, the arrow keys pass over ButtonOrange01.
    ''' </summary>
    Private Sub ShowButtons()
        ButtonOrange01.Visible = False
        HeadingLine01.Visible = True
        ButtonOrange1.Visible = True
        OrangeButton.Visible = True
        OrangeButtonFour.Visible = True
        Orange25.Visible = True
        OrangeButtonSix.Visible = True
        Orange49.Visible = True
    End Sub

    Private Sub LoadLocalizedText()

        ' Both arrays use indexes 0 to 18. Index 0 is never assigned, and 18 is an empty string. A
        ' control whose name number falls outside 0 to 18 would throw when its text is looked up.
        Dim TotalTextField As Integer = 18
        ReDim _buttonTexts(TotalTextField)
        _buttonTexts(18) = ""
        _buttonTexts(1) = StringTable.ReadString(514514)
        _buttonTexts(2) = StringTable.ReadString(39289)
        _buttonTexts(3) = StringTable.ReadString(39431)
        _buttonTexts(4) = StringTable.ReadString(96144)
        _buttonTexts(5) = StringTable.ReadString(96113)
        _buttonTexts(6) = StringTable.ReadString(39448)
        _buttonTexts(7) = StringTable.ReadString(26614)
        _buttonTexts(8) = StringTable.ReadString(53405)
        _buttonTexts(9) = StringTable.ReadString(16507)
        _buttonTexts(10) = StringTable.ReadString(24508)
        _buttonTexts(11) = StringTable.ReadString(71307)
        _buttonTexts(12) = StringTable.ReadString(72802)
        _buttonTexts(13) = StringTable.ReadString(6839)
        ' From index 14 on, button texts and page label texts use different string IDs. Indexes 1
        ' to 13 share the same IDs.
        _buttonTexts(14) = StringTable.ReadString(40772)

        _buttonTexts(15) = StringTable.ReadString(64214)
        _buttonTexts(16) = StringTable.ReadString(83294)
        _buttonTexts(17) = StringTable.ReadString(64243)
        ReDim _labelTexts(TotalTextField)
        _labelTexts(18) = ""
        _labelTexts(1) = StringTable.ReadString(514514)
        _labelTexts(2) = StringTable.ReadString(39289)
        _labelTexts(3) = StringTable.ReadString(39431)
        _labelTexts(4) = StringTable.ReadString(96144)
        _labelTexts(5) = StringTable.ReadString(96113)
        _labelTexts(6) = StringTable.ReadString(39448)
        _labelTexts(7) = StringTable.ReadString(26614)
        _labelTexts(8) = StringTable.ReadString(53405)
        _labelTexts(9) = StringTable.ReadString(16507)
        _labelTexts(10) = StringTable.ReadString(24508)
        _labelTexts(11) = StringTable.ReadString(71307)
        _labelTexts(12) = StringTable.ReadString(72802)
        _labelTexts(13) = StringTable.ReadString(6839)
        _labelTexts(14) = StringTable.ReadString(64402)

        _labelTexts(15) = StringTable.ReadString(64516)
        _labelTexts(16) = StringTable.ReadString(64310)
        _labelTexts(17) = StringTable.ReadString(64581)
        Dim Index As Integer
        For Each SubControl As Control In NcPanel.Controls
            ' Matches every Button in NcPanel, not only ButtonOrange, so each of them needs a
            ' number in its name.
            If TypeOf SubControl Is Button Then
                Index = SeriesModule.ParseIntegerField(SubControl.Name)
                SubControl.Text = _buttonTexts(Index)
            End If
        Next
        For Each TabPageTemp As TabPage In GetTabControl().TabPages
            For Each ControlTemp As Control In TabPageTemp.Controls
                If TypeOf ControlTemp Is PanelLabelTop Then
                    Index = SeriesModule.ParseIntegerField(ControlTemp.Name)
                    DirectCast(ControlTemp, PanelLabelTop).LabelText = _labelTexts(Index)
                End If
            Next
        Next
    End Sub

    Private Sub HideTab()
        ' Takes the fourth page and stores it in _controlCollection under TabPage012's name,
        ' whichever page sits at that index, before removing it from the tab control.
        _activeTabPage = MainTabControl.TabPages(3)
        _controlCollection.Add(_activeTabPage, TabPage012.Name, Nothing, Nothing)
        MainTabControl.Controls.Remove(_activeTabPage)
    End Sub

    ''' <summary>
    ''' Ignores anything other than a left click, and ignores clicking the button that is already
    ''' selected.
    ''' </summary>
    Private Sub SelectButton(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        'This code contains the code to change the buttons and change the text in the tab window on the left.

        Dim Index As Integer
        'Subroutine to change properties when a button is selected

        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Left button mouse clicked
            Dim SelectedButton As ButtonOrange
            SelectedButton = DirectCast(sender, ButtonOrange)
            If SelectedButton IsNot _selectedTabButton Then 'Check for an already selected button
                'Deselect the old button
                _selectedTabButton.IsSelected = False
                _selectedTabButton.TabStop = False
                SelectedButton.TabStop = True
                'Select the new button
                SelectedButton.IsSelected = True
                'Codes that we are to working with
                _selectedTabButton = SelectedButton
                SelectedButton = Nothing
                ' IndexOf gives -1 if the sender is not in _tabButtonArray, and ProcessCmdKey then
                ' starts its search from there.
                _tabCount = Array.IndexOf(_tabButtonArray, sender) 'give array number
                Dim NumIndex As Integer = SeriesModule.ParseIntegerField(_selectedTabButton.Name)
                ' The first panel child with the same name number as the button is enabled and
                ' brought to the front. For example, a button whose name holds 7 shows the child
                ' whose name holds 7.
                For Each tabc As Control In SecondBlueBorderPanel.Controls
                    Index = SeriesModule.ParseIntegerField(tabc.Name)
                    If NumIndex = Index Then
                        'Shows the current tabpage
                        tabc.Enabled = True
                        tabc.BringToFront()
                        Exit For
                    End If
                Next
                ' A second pass disables every child with a different number, so controls on
                ' hidden pages cannot take input.
                For Each tabc As Control In SecondBlueBorderPanel.Controls
                    Index = SeriesModule.ParseIntegerField(tabc.Name)
                    If NumIndex <> Index Then
                        'Disables the other tabpages
                        tabc.Enabled = False
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up and Down step through _tabButtonArray only while the selected button has focus, skipping
    ''' buttons that are disabled or hidden. The key counts as handled even when no button is found,
    ''' so at either end focus stays where it is.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Windows.Forms.Message, keyData As Windows.Forms.Keys) As Boolean
        Dim Index As Integer
        Dim ReturnKeyPress As Boolean = False

        'Handle keys here and set the ReturnKeyPress flag if we're handling it
        If (keyData = Keys.Up Or keyData = Keys.Down) Then
            If _selectedTabButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        ' Searches backward from the entry above the current one. At _tabCount = 0
                        ' the loop does not run.
                        For Index = _tabCount - 1 To 0 Step -1
                            If _tabButtonArray(Index).Enabled And _tabButtonArray(Index).Visible Then
                                SelectButton(_tabButtonArray(Index), New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                _tabButtonArray(Index).Focus()
                                Exit For
                            End If
                        Next
                    Case Keys.Down
                        ' Searches forward up to _tabIndex - 1, the last counted button.
                        For Index = _tabCount + 1 To _tabIndex - 1
                            If _tabButtonArray(Index).Enabled And _tabButtonArray(Index).Visible Then
                                SelectButton(_tabButtonArray(Index), New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                _tabButtonArray(Index).Focus()
                                Exit For
                            End If
                        Next
                End Select
                ReturnKeyPress = True
            End If
        ElseIf (keyData = Keys.Tab And GetRunButton().Focused) AndAlso GlobalSettings.PlotWidth = 0 Then
            SecondNcButton.Focus()
            ReturnKeyPress = True
        End If

        If Not ReturnKeyPress Then
            ' Keys this form does not handle, including arrows with a modifier held, go to the
            ' base form's normal processing.
            ReturnKeyPress = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return ReturnKeyPress
    End Function

    ''' <summary>
    ''' Applies the toggle style with True when the pointer enters the run button. OnDisableClick
    ''' applies it with False when the pointer leaves.
    ''' </summary>
    Private Sub OnEnableClick(sender As Object, e As EventArgs) Handles RunButton.MouseEnter
        Dim RunButton As Button = GetRunButton()
        ChartHelpers.ApplyToggleButtonStyle(True, RunButton)
        RunButton = CType(RunButton, ButtonNC)
    End Sub

    Private Sub OnDisableClick(sender As Object, e As EventArgs) Handles RunButton.MouseLeave
        Dim RunButton As Button = GetRunButton()
        ChartHelpers.ApplyToggleButtonStyle(False, RunButton)
        RunButton = CType(RunButton, ButtonNC)
    End Sub
End Class
End Namespace
