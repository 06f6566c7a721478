' Rebuilds the scatter plot's legend groups, moves tab page controls into one footer panel and
' switches among them with orange selector buttons, handles arrow and Tab keys between those
' buttons, and wires a few toggle and settings handlers. Buttons and panels are paired by the
' integer that SeriesModule.ParseIntegerField takes from each control's Name, so the button whose
' name gives 3 shows the footer control whose name gives 3. LoadLabels uses the same name numbers
' to index its caption arrays. _selectedTabButton holds the highlighted button, and both the mouse
' and keyboard handlers read and change it.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits Form

    ''' <summary>
    ''' Resizes the legend to one group per plot line plus one per extra line. An extra line keeps
    ''' its old group when that group's RefLineLabel matches the line's label, and gets a default
    ''' group otherwise. Example: with NumLines 3 and extra lines X and Y, where only Y had a group
    ''' at old index 5, slots 0 to 3 are copied by position, slot 4 gets a new group for X, and slot
    ''' 5 gets the old group from index 5.
    ''' </summary>
    Private Sub RebuildLegend()
        Dim OrigNum As Integer = _scatterPlot.Legend.NumVLab
        Dim OrigVLab(OrigNum) As LegendStructures.LegendGroupType
        Dim I As Integer
        Dim OnAt As Integer
        Dim J As Integer
        Dim K As Integer
        Dim Lab As String
        Dim Ptr As Integer
        Dim A As Integer
        'save original legend group information
        For I = 0 To _scatterPlot.Legend.NumVLab
            ' Clones are saved because the array is reallocated below and these copies are the
            ' only source for restoring groups.
            OrigVLab(I) = CType(_scatterPlot.Legend.ValueLabels2(I).Clone, LegendStructures.LegendGroupType)
        Next I
        'Restore all original legend information
        _scatterPlot.Legend.NumVLab = _scatterPlot.NumLines + _scatterPlot.NumExtraLines
        ' ReDim without Preserve creates a new array and drops the old contents, which is why they
        ' were cloned first.
        ReDim _scatterPlot.Legend.ValueLabels2(_scatterPlot.Legend.NumVLab)
        ' Groups for the regular lines are restored by position, from index 0 through NumLines.
        For J = 0 To _scatterPlot.NumLines
            _scatterPlot.Legend.ValueLabels2(J) = CType(OrigVLab(J).Clone, LegendStructures.LegendGroupType)
        Next J
        OnAt = _scatterPlot.NumLines
        For K = 1 To _scatterPlot.NumExtraLines
            Lab = _scatterPlot.ExtraLines(K).Label
            Ptr = 0
            'search for this legend group
            For A = _scatterPlot.NumLines + 1 To OrigNum
                If Lab = OrigVLab(A).RefLineLabel Then 'we have a match
                    Ptr = A
                End If
            Next A
            ' Extra line K goes to slot NumLines + K, in the same order as ExtraLines.
            OnAt = OnAt + 1
            If Ptr > 0 Then
                'copy original legend information
                _scatterPlot.Legend.ValueLabels2(OnAt) = CType(OrigVLab(Ptr).Clone, LegendStructures.LegendGroupType)
            Else
                'initialize the new legend group
                With _scatterPlot.Legend.ValueLabels2(OnAt)
                    ' A new group shows the line's label as its text, a fixed title from the
                    ' string table, no custom font, label or layout, and Show set to 0.
                    .TxT.SetText(1, Lab)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    ' RefLineLabel is stored so that a later rebuild can match this group to its
                    ' line by label.
                    .RefLineLabel = Lab
                End With
            End If
        Next K
        ' Vertical labels are refreshed only after every slot is filled, using a count taken from
        ' the new NumVLab.
        FillLegendVerticalLabels(_scatterPlot.Legend.NumVLab - 1)
    End Sub
    ''' <summary>
    ''' Moves every control out of the tab pages into FooterBorderPanel, where OnButtonMouseDown
    ''' chooses which one is in front and enabled.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim tab As TabPage
        Dim ctr As Control
        Dim i As Control
        For Each tab In MainTabs.TabPages
            ' The controls are copied into an ArrayList first, because adding a control to another
            ' parent removes it from tab.Controls and would change that collection while it is
            ' being enumerated.
            For Each ctr In New System.Collections.ArrayList(tab.Controls)
                FooterBorderPanel.Controls.Add(ctr)
            Next
        Next
        For Each i In ContentPanel.Controls
            If TypeOf i Is ButtonOrange Then
                ' _selectedTabIndex goes up by one for each ButtonOrange, and each of these
                ' buttons is given the shared mouse-down handler.
                _selectedTabIndex = _selectedTabIndex + 1
                AddHandler i.MouseDown, AddressOf OnButtonMouseDown
            End If
        Next i
        ' A simulated left click on SaveButton sets the starting selection and enables the panel
        ' that matches it.
        OnButtonMouseDown(SaveButton, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' Captions for the buttons and the footer headings come from two arrays indexed 1 to 16 by the
    ''' number in each control's name. Index 0 is never set and index 14 is empty.
    ''' </summary>
    Private Sub LoadLabels()
        ' _pendingTabIndex is the upper bound for both arrays.
        _pendingTabIndex = 16
        ReDim _columnNames(_pendingTabIndex)
        'assign commandbutton text
        _columnNames(1) = StringTable.ReadString(16507)
        _columnNames(2) = StringTable.ReadString(40126)
        _columnNames(3) = StringTable.ReadString(6839)
        _columnNames(4) = StringTable.ReadString(64107)
        _columnNames(5) = StringTable.ReadString(24508)
        _columnNames(6) = StringTable.ReadString(122718)
        _columnNames(7) = StringTable.ReadString(64153)
        _columnNames(8) = StringTable.ReadString(64166)
        _columnNames(9) = StringTable.ReadString(63376)
        _columnNames(10) = StringTable.ReadString(40772)
        _columnNames(11) = StringTable.ReadString(64195)
        _columnNames(12) = StringTable.ReadString(64214)
        _columnNames(13) = StringTable.ReadString(39563)
        _columnNames(14) = ""
        _columnNames(15) = StringTable.ReadString(64243)
        _columnNames(16) = StringTable.ReadString(64268)
        ReDim _groupNames(_pendingTabIndex)
        _groupNames(1) = StringTable.ReadString(16507)
        _groupNames(2) = StringTable.ReadString(40126)
        _groupNames(3) = StringTable.ReadString(6839)
        _groupNames(4) = StringTable.ReadString(64107)
        _groupNames(5) = StringTable.ReadString(24508)
        _groupNames(6) = StringTable.ReadString(122718)
        ' Entries 7, 8, 10, 11, 12 and 15 use different strings from the button captions, and the
        ' other entries match them.
        _groupNames(7) = StringTable.ReadString(64310)
        _groupNames(8) = StringTable.ReadString(64373)
        _groupNames(9) = StringTable.ReadString(63376)
        _groupNames(10) = StringTable.ReadString(64402)
        _groupNames(11) = StringTable.ReadString(64471)
        _groupNames(12) = StringTable.ReadString(64516)
        _groupNames(13) = StringTable.ReadString(39563)
        _groupNames(14) = ""
        _groupNames(15) = StringTable.ReadString(64581)
        _groupNames(16) = StringTable.ReadString(64268)
        For Each ctr As Control In ContentPanel.Controls
            If TypeOf ctr Is Button Then
                ' The number parsed from a button's name must be within 0 to 16 to index
                ' _columnNames.
                Dim i As Integer = SeriesModule.ParseIntegerField(ctr.Name)
                ctr.Text = _columnNames(i)
            End If
        Next ctr
        'assign labels
        For Each tab As TabPage In MainTabs.TabPages
            ' Headings are searched inside the tab pages. Once InitializeButtons has moved every
            ' control to FooterBorderPanel, this loop finds none.
            For Each ctr As Control In tab.Controls
                If TypeOf ctr Is PanelLabelTop Then
                    Dim i As Integer = SeriesModule.ParseIntegerField(ctr.Name)
                    DirectCast(ctr, PanelLabelTop).LabelText = _groupNames(i)
                End If
            Next ctr
        Next tab
    End Sub
    ''' <summary>
    ''' Selecting a different button clears the previous selection, gives the new button the tab
    ''' stop, then raises and enables the footer control whose name number matches and disables the
    ''' rest. Clicking the button that is already selected changes nothing.
    ''' </summary>
    Private Sub OnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then 'if the left mouse button is down
            'new code to see if it is the same button
            Dim nc As ButtonOrange = CType(sender, ButtonOrange)
            If nc IsNot _selectedTabButton Then
                _selectedTabButton.IsSelected = False
                _selectedTabButton.TabStop = False
                nc.TabStop = True
                nc.IsSelected = True
                _selectedTabButton = nc
                'New code for choosing panel
                Dim a As Integer = SeriesModule.ParseIntegerField(_selectedTabButton.Name)
                ' Only the first matching control is brought to the front. The second loop
                ' disables every control whose number differs, so controls with the matching
                ' number stay enabled.
                For Each ctr As Control In FooterBorderPanel.Controls
                    Dim b As Integer = SeriesModule.ParseIntegerField(ctr.Name)
                    If a = b Then
                        ctr.Enabled = True
                        ctr.BringToFront()
                        Exit For
                    End If
                Next
                For Each ctr As Control In FooterBorderPanel.Controls
                    Dim b As Integer = SeriesModule.ParseIntegerField(ctr.Name)
                    If a <> b Then
                        ctr.Enabled = False
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Up and Down move the selection to a visible ButtonOrange directly above or below the focused
    ''' selected button, within one GridHeadingLine height of its edge, and the key is consumed even
    ''' if no such button exists. Tab from ActionButton2 jumps to ExportButton when PlotWidth is 0.
    ''' All other keys go to the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim Temp As Boolean = False
        If (keyData = Keys.Up) Or (keyData = Keys.Down) Then 'if the user hit up or down
            If _selectedTabButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctr As Control In ContentPanel.Controls
                            If (ctr IsNot _selectedTabButton) And (ctr.Visible) Then
                                If TypeOf ctr Is ButtonOrange Then
                                    ' Example: if the selected button's Top is 100 and the heading
                                    ' height is 25, a button whose Bottom is between 75 and 100
                                    ' qualifies.
                                    If ctr.Bottom <= _selectedTabButton.Top And ctr.Bottom >= _selectedTabButton.Top - GridHeadingLine.Height Then
                                        OnButtonMouseDown(ctr, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        Temp = ctr.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next ctr
                    Case Keys.Down
                        For Each ctr As Control In ContentPanel.Controls
                            If (ctr IsNot _selectedTabButton) And (ctr.Visible) Then
                                If TypeOf ctr Is ButtonOrange Then
                                    If ctr.Top >= _selectedTabButton.Bottom And ctr.Top <= _selectedTabButton.Bottom + GridHeadingLine.Height Then
                                        OnButtonMouseDown(ctr, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        Temp = ctr.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next ctr
                End Select
                ' Assigning to the function name sets the return value. True stops the base form's
                ' default arrow-key handling.
                ProcessCmdKey = True
            End If
        ElseIf (keyData = Keys.Tab) And ActionButton2.Focused Then
            If GlobalSettings.PlotWidth = 0 Then
                Temp = ExportButton.Focus()
                ProcessCmdKey = True
            End If
        End If
        ' ProcessCmdKey is still False here unless one of the branches above claimed the key.
        If Not ProcessCmdKey Then
            ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function
    ''' <summary>
    ''' These two handlers react to the mouse entering and leaving ActionButton2, and they only
    ''' switch its toggle style.
    ''' </summary>
    Private Sub OnShowClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton2.MouseEnter
        ChartHelpers.ApplyToggleButtonStyle(True, ActionButton2)
    End Sub
    Private Sub OnHideClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton2.MouseLeave
        ChartHelpers.ApplyToggleButtonStyle(False, ActionButton2)
    End Sub
    Private Sub OnPanelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ActionButton2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The collapse state follows whether GlobalSettings.PlotWidth is 0, the same test that
            ' controls the Tab jump in ProcessCmdKey.
            ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, ActionButton2, CurvedPanel1, ContentPanel9, SplitLayout)
        End If
    End Sub

    Private Sub OnEnterKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ActionButton2.KeyDown
        ' Space or Enter on the button acts the same as a left click.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            OnPanelMouseDown(sender, New Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub
    ''' <summary>
    ''' When PlotHeight is 0 it is set to 1; otherwise MetaDisplayFrm is shown. Either way, the
    ''' value is saved to settings and a background redraw is started.
    ''' </summary>
    Private Sub OnSettingsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            ChartHelpers.ShowAndRestoreForm(My.Forms.MetaDisplayFrm)
        End If
        ImageFactory.SaveSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        StartBackgroundRedraw()
    End Sub
    ''' <summary>
    ''' Forwards the event to ActionButton3's Click handlers through PerformClick.
    ''' </summary>
    Private Sub OnDefaultButtonClick(sender As Object, e As EventArgs)
        ActionButton3.PerformClick()
    End Sub
    Private Sub OnCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox4.CheckedChanged
        ' The display mode is not applied until _initialized is set.
        If _initialized Then
            ChartHelpers.ApplyPictureDisplayMode(OptionCheckBox4.Checked, ImageBox1, 0)
        End If
    End Sub
    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNC1.Click
        ResourceParser.LoadTextEntries()
    End Sub
    Private Sub OnGraphicsTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCancelInteractive.CheckedChanged
        ' The same check box sets IsPrinting for init types 0 and 1 and IsSaved for type 2. Any
        ' other type changes nothing.
        Select Case _plotInput.ScatterParms.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = CheckCancelInteractive.Checked
            Case 2
                GlobalSettings.IsSaved = CheckCancelInteractive.Checked
        End Select
    End Sub
End Class
End Namespace
