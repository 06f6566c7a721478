' Drives the histogram options form by filling its list boxes from the `_histogram` settings and
' starting redraws on a background worker. `PopulateOrderList`, `PopulateLegendList` and
' `PopulateBorderList` show names in the order the settings store them. `RefreshLineList` and
' `RebuildLegendGroups` rebuild the line and legend-group lists after lines change.
' `InitializeControls` moves every tab page's controls onto `BlueBorderPanel2`, and from then on
' the number parsed from a control's name links each orange button to the panel control it shows.
' `LocalizeControls` uses the same number to pick its texts. `StartBackgroundRedraw` uses
' `_busyState`, `_isLoading` and `_pendingRefresh` so that no second run starts while one is
' active.
Imports RENLEVO1
Imports System.ComponentModel
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Private Sub PopulateOrderList(ByVal Place As Integer)
        GetListBox24().Items.Clear()

        Dim OrdNames() As String
        Dim OrdNo As Integer
        Dim I As Integer

        OrdNo = _histogram.NumOrder

        ' The array gets `OrdNo + 1` slots but names are written at indexes 0 to 18, so `NumOrder`
        ' must be at least 18. Each `Order` value must also lie within the array.
        ReDim OrdNames(OrdNo)

        OrdNames(0) = StringTable.ReadString(16507)
        OrdNames(1) = StringTable.ReadString(8223)
        OrdNames(2) = StringTable.ReadString(62069)
        OrdNames(3) = StringTable.ReadString(62114)
        OrdNames(4) = StringTable.ReadString(62159)
        OrdNames(5) = StringTable.ReadString(62182)
        OrdNames(6) = StringTable.ReadString(62209)
        OrdNames(7) = StringTable.ReadString(62234)
        OrdNames(8) = StringTable.ReadString(62257)
        OrdNames(9) = StringTable.ReadString(62284)
        OrdNames(10) = StringTable.ReadString(39448)
        OrdNames(11) = StringTable.ReadString(39416)
        OrdNames(12) = StringTable.ReadString(205089)
        OrdNames(13) = StringTable.ReadString(205124)
        OrdNames(14) = StringTable.ReadString(207229)
        OrdNames(15) = StringTable.ReadString(26792)
        OrdNames(16) = StringTable.ReadString(38132)
        OrdNames(17) = StringTable.ReadString(63376)
        OrdNames(18) = StringTable.ReadString(24508)

        For I = 0 To OrdNo
            GetListBox24().Items.Add(OrdNames(_histogram.Order(I)))
        Next I

        ' `Place` must be -1 or a row index from 0 to `OrdNo`; setting `SelectedIndex` raises the
        ' list's selection events.
        GetListBox24().SelectedIndex = Place

    End Sub

    ''' <summary>
    ''' This uses the same scheme as the order list, for legend entries. Six names are written at
    ''' indexes 0 to 5, so `NumEntryOrder` must be at least 5.
    ''' </summary>
    Private Sub PopulateLegendList(ByVal Place As Integer)
        GetListBox().Items.Clear()

        Dim OrdNames() As String
        Dim OrdNo As Integer
        Dim I As Integer

        OrdNo = _histogram.Legend.NumEntryOrder

        ReDim OrdNames(OrdNo)

        OrdNames(0) = StringTable.ReadString(39448)
        OrdNames(1) = StringTable.ReadString(39416)
        OrdNames(2) = StringTable.ReadString(205089)
        OrdNames(3) = StringTable.ReadString(205124)
        OrdNames(4) = StringTable.ReadString(207229)
        OrdNames(5) = StringTable.ReadString(26792)

        For I = 0 To OrdNo
            GetListBox().Items.Add(OrdNames(_histogram.Legend.EntryOrder(I)))
        Next I

        GetListBox().SelectedIndex = Place

    End Sub

    ''' <summary>
    ''' The border list always has exactly two rows, named from `_stringArray3` by
    ''' `BorderOrderHort(0)` and `BorderOrderHort(1)`.
    ''' </summary>
    Private Sub PopulateBorderList(ByVal Place As Integer)
        GetListBox27().Items.Clear()

        Dim I As Integer

        For I = 0 To 1
            GetListBox27().Items.Add(_stringArray3(_histogram.BorderOrderHort(I)))
        Next I

        GetListBox27().SelectedIndex = Place

    End Sub

    ''' <summary>
    ''' Rebuilds the checked list with one row per active line kind, in a fixed order.
    ''' `_tLabIndexes` is 1-based: entry N holds the legend text-label index (1 to 5) of row N - 1.
    ''' </summary>
    Private Sub RefreshLineList()

        Dim TickBox As Boolean
        Dim ALans As Integer
        ' The label index of the selected row is saved before clearing so the selection can be
        ' restored. With no selection, `SelectedIndex` is -1 and this reads `_tLabIndexes(0)`.
        ALans = _tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)
        GetCheckedListBox1().Items.Clear()
        Dim Po As Integer
        Po = 0
        ' Both panels are disabled before the rebuild, and nothing in this method turns them back
        ' on.
        GetPanel83().Enabled = False
        GetPanel6().Enabled = False

        ' Each block appends a row ticked when that label's `Show` is nonzero. If only
        ' `DTraceLine` and `Normal` are active, `_tLabIndexes(1) = 2`, `_tLabIndexes(2) = 4`, and
        ' the list has two rows.
        If _histogram.HistoParameters.Histo.ActiveLine <> 0 Then
            Po = Po + 1
            _tLabIndexes(Po) = 1
            If _histogram.Legend.TextLabels(_tLabIndexes(Po)).Show = 0 Then
                TickBox = False
            Else
                TickBox = True
            End If

            Dim T1 As Integer
            T1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(39448), TickBox)
        End If

        If _histogram.DTraceLine.ActiveLine <> 0 Then
            Po = Po + 1
            _tLabIndexes(Po) = 2
            If _histogram.Legend.TextLabels(_tLabIndexes(Po)).Show = 0 Then
                TickBox = False
            Else
                TickBox = True
            End If

            Dim T1 As Integer
            T1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(39416), TickBox)
        End If

        If _histogram.FreqPoly.ActiveLine <> 0 Then
            Po = Po + 1
            _tLabIndexes(Po) = 3
            If _histogram.Legend.TextLabels(_tLabIndexes(Po)).Show = 0 Then
                TickBox = False
            Else
                TickBox = True
            End If

            Dim T1 As Integer
            T1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(205089), TickBox)
        End If

        If _histogram.Normal.ActiveLine <> 0 Then
            Po = Po + 1
            _tLabIndexes(Po) = 4
            If _histogram.Legend.TextLabels(_tLabIndexes(Po)).Show = 0 Then
                TickBox = False
            Else
                TickBox = True
            End If

            Dim T1 As Integer
            T1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(205124), TickBox)
        End If

        If _histogram.MeanLineHort.ActiveLine <> 0 Then
            Po = Po + 1
            _tLabIndexes(Po) = 5
            If _histogram.Legend.TextLabels(_tLabIndexes(Po)).Show = 0 Then
                TickBox = False
            Else
                TickBox = True
            End If

            Dim T1 As Integer
            T1 = GetCheckedListBox1().Items.Add(StringTable.ReadString(207229), TickBox)
        End If

        ' When no line is active the list stays empty and no redraw is started.
        If Po > 0 Then
            Dim find1, I As Integer

            find1 = 0
            ' Restores the earlier selection by label index. If `ALans = 4` is found at I = 2, row
            ' 1 is selected.
            For I = 1 To Po
                If _tLabIndexes(I) = ALans Then
                    GetCheckedListBox1().SelectedIndex = I - 1
                    find1 = 1
                    Exit For
                End If
            Next I

            If find1 = 0 Then
                ' Falls back to the first row; any exception from setting the index is swallowed.
                Try
                    GetCheckedListBox1().SelectedIndex = 0
                Catch
                End Try
            End If
            StartBackgroundRedraw()
        End If
    End Sub

    Private Sub DisableOptionPanel()
        GetPanelControl42().Enabled = False
    End Sub

    Private Sub StartBackgroundRedraw()

        ' Calls made before `_initialized` is set are dropped, not queued.
        If _initialized = False Then Exit Sub

        ' RunWorkerAsync throws while the worker is busy. So a run starts only when both flags are
        ' 0. Otherwise the request is recorded in _pendingRefresh instead of starting a second run.
        If _busyState = 0 And _isLoading = 0 Then
            _busyState = 1
            ' Scatter data is refilled only when `GraphicsInitType` is 1 and groups have changed.
            ' Clearing the flag stops the next run from refilling it again.
            If ScatterPlot.ScatterParms.GraphicsInitType = 1 AndAlso _exGroupsChanged = 1 Then
                HistogramAxis.FillScatterData(_histogram.ExtentLimits, ScatterPlot)
                _exGroupsChanged = 0
            End If
            ' This run covers any request recorded earlier, so the pending flag is cleared.
            _pendingRefresh = 0
            Dim Worker As BackgroundWorker = HistogramWorker
            ' The worker receives this array as its argument: index 0 holds the histogram and
            ' index 1 the scatter plot.
            Dim Args(1) As Object
            Args(0) = _histogram
            Args(1) = ScatterPlot
            Worker.RunWorkerAsync(Args)
        Else
            ' The request is recorded rather than dropped.
            _pendingRefresh = 1
        End If
    End Sub

    ''' <summary>
    ''' Resizes the value-label groups to `NumLines + NumExtraLines`. Existing groups are kept at
    ''' the front, and each extra line's group is reattached by matching its label against
    ''' `RefLineLabel`.
    ''' </summary>
    Private Sub RebuildLegendGroups()
        Dim J As Integer
        Dim NumExtraVLines As Integer = _histogram.Legend.NumVLab
        ' Clones are taken first because the `ReDim` below runs without `Preserve` and discards
        ' the old groups.
        Dim LDCVNewPos(NumExtraVLines) As LegendStructures.LegendGroupType
        Dim I, Find, II As Integer
        Dim ExVRefName As String

        For I = 0 To _histogram.Legend.NumVLab
            LDCVNewPos(I) = CType(_histogram.Legend.ValueLabels2(I).Clone, LegendStructures.LegendGroupType)
        Next

        _histogram.Legend.NumVLab = _histogram.NumLines + _histogram.NumExtraLines
        ReDim _histogram.Legend.ValueLabels2(_histogram.Legend.NumVLab)

        ' Entries 0 up to the result of `CountCombinations` are copied back, and `J` continues
        ' from that same index for the extra lines.
        For I = 0 To SpecialFunctions.CountCombinations(NumExtraVLines, _histogram.NumLines)
            _histogram.Legend.ValueLabels2(I) = CType(LDCVNewPos(I).Clone, LegendStructures.LegendGroupType)
        Next

        J = SpecialFunctions.CountCombinations(NumExtraVLines, _histogram.NumLines)

        For II = 1 To _histogram.NumExtraLines
            ExVRefName = _histogram.ExtraLines(II).Label
            Find = 0

            ' Only the old slots after `NumLines` are searched; if several match, the last one
            ' wins.
            For I = _histogram.NumLines + 1 To NumExtraVLines
                If ExVRefName = LDCVNewPos(I).RefLineLabel Then
                    Find = I
                End If
            Next I
            J = J + 1

            ' A matched group is cloned into its new slot. Otherwise a hidden default group is
            ' built, with length 20, width 1, a fixed title, and the line's label as its text.
            If Find > 0 Then
                _histogram.Legend.ValueLabels2(J) = CType(LDCVNewPos(Find).Clone, LegendStructures.LegendGroupType)
            Else

                With _histogram.Legend.ValueLabels2(J)
                    .TxT.SetText(1, ExVRefName)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = ExVRefName
                End With

            End If
        Next II

        ' The list is refilled with the last group index selected.
        PopulateLegendList2(_histogram.Legend.NumVLab - 1)

    End Sub

    Private Sub InitializeControls()
        Dim TP As TabPage
        Dim CTL As Control
        Dim TC As Control

        For Each TP In MainTabControl.TabPages
            ' The controls are copied into an `ArrayList` first, because adding a control to
            ' another parent removes it from `TP.Controls` and would change that collection
            ' mid-loop.
            For Each CTL In New System.Collections.ArrayList(TP.Controls)
                BlueBorderPanel2.Controls.Add(CTL)
            Next
        Next

        ' Counts the orange buttons in `_intSetting1` and routes each one's mouse-down to the page
        ' switcher.
        For Each TC In NcPanel1.Controls
            If TypeOf TC Is ButtonOrange Then
                _intSetting1 = _intSetting1 + 1
                AddHandler TC.MouseDown, AddressOf OnButtonMouseDown
            End If
        Next

        ' Simulates a left click on `OrangeButton5` to show its page at start. `_orangeButton`
        ' must already reference a button, since the handler clears its selection.
        OnButtonMouseDown(OrangeButton5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

    End Sub

    Private Sub LocalizeControls()

        ' Both text arrays are 1-based; index 0 is left unset.
        _intSetting2 = 16
        ReDim _buttonTexts(_intSetting2)

        _buttonTexts(1) = StringTable.ReadString(16507)
        _buttonTexts(2) = StringTable.ReadString(40126)
        _buttonTexts(3) = StringTable.ReadString(6839)
        _buttonTexts(4) = StringTable.ReadString(9382)
        _buttonTexts(5) = StringTable.ReadString(24508)
        _buttonTexts(6) = StringTable.ReadString(207238)
        _buttonTexts(7) = StringTable.ReadString(64153)
        _buttonTexts(8) = StringTable.ReadString(64268)
        _buttonTexts(9) = StringTable.ReadString(63376)
        _buttonTexts(10) = StringTable.ReadString(40772)
        _buttonTexts(11) = StringTable.ReadString(39448)
        _buttonTexts(12) = StringTable.ReadString(64214)
        _buttonTexts(13) = StringTable.ReadString(39563)
        _buttonTexts(14) = StringTable.ReadString(64268)
        _buttonTexts(15) = StringTable.ReadString(64243)
        _buttonTexts(16) = StringTable.ReadString(64268)

        ReDim _labelTexts(_intSetting2)

        _labelTexts(1) = StringTable.ReadString(16507)
        _labelTexts(2) = StringTable.ReadString(40126)
        _labelTexts(3) = StringTable.ReadString(6839)
        _labelTexts(4) = StringTable.ReadString(9382)
        _labelTexts(5) = StringTable.ReadString(24508)
        _labelTexts(6) = StringTable.ReadString(207255)
        _labelTexts(7) = StringTable.ReadString(207336)
        _labelTexts(8) = StringTable.ReadString(64268)
        _labelTexts(9) = StringTable.ReadString(63376)
        _labelTexts(10) = StringTable.ReadString(207379)
        _labelTexts(11) = StringTable.ReadString(39448)
        _labelTexts(12) = StringTable.ReadString(64516)
        _labelTexts(13) = StringTable.ReadString(39563)
        _labelTexts(14) = StringTable.ReadString(64268)
        _labelTexts(15) = StringTable.ReadString(64581)
        _labelTexts(16) = StringTable.ReadString(64268)

        Dim CTL As Control
        Dim I As Integer
        Dim TP As TabPage
        Dim CTL1 As Control
        Dim PA As Integer

        For Each CTL In NcPanel1.Controls
            If TypeOf (CTL) Is Button Then
                ' Each button's name must parse to a number from 1 to 16, or the lookup goes out
                ' of range.
                I = SeriesModule.ParseIntegerField(CTL.Name)
                CTL.Text = _buttonTexts(I)
            End If
        Next

        For Each TP In MainTabControl.TabPages
            For Each CTL1 In TP.Controls
                If TypeOf (CTL1) Is PanelLabelTop Then
                    ' Panel labels are matched to `_labelTexts` by the number in their name, the
                    ' same way buttons are.
                    PA = SeriesModule.ParseIntegerField(CTL1.Name)
                    CType(CTL1, PanelLabelTop).LabelText = _labelTexts(PA)
                End If
            Next CTL1
        Next TP
    End Sub

    Private Sub OnButtonMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Only left clicks switch pages; clicking the already selected button does nothing.
        If Not e.Button = Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        Dim NewButt As ButtonOrange
        Dim I, T As Integer

        NewButt = CType(sender, ButtonOrange)

        If NewButt Is _orangeButton Then
            Exit Sub
        Else
            ' Selection and tab stop move together, so only the selected button is in the tab
            ' order.
            _orangeButton.IsSelected = False
            _orangeButton.TabStop = False
            NewButt.TabStop = True
            NewButt.IsSelected = True
            _orangeButton = NewButt

            Dim TC As System.Windows.Forms.Control
            T = SeriesModule.ParseIntegerField(_orangeButton.Name)
            ' The first control whose name number equals the button's is enabled and raised. The
            ' loop exits right away because `BringToFront` moves the control within the collection
            ' being enumerated.
            For Each TC In BlueBorderPanel2.Controls
                I = SeriesModule.ParseIntegerField(TC.Name)

                If T = I Then
                    TC.Enabled = True
                    TC.BringToFront()
                    Exit For
                End If
            Next

            ' A second pass disables every other control, so hidden pages cannot take input.
            For Each TC In BlueBorderPanel2.Controls
                I = SeriesModule.ParseIntegerField(TC.Name)
                If T <> I Then
                    TC.Enabled = False
                End If
            Next

        End If

    End Sub
End Class
End Namespace
