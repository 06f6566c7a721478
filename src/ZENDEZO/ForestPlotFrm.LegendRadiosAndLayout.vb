' Keeps the plot-settings form's controls in step with PlotStructure and starts redraws. It covers
' legend-position radio buttons, text boxes, scale and log combos, and the sort-order,
' legend-entry, connection-line, symbol-label and value-label lists. _isInitialized2 decides
' whether event handlers still need wiring, and StartRedraw does nothing until it is set. Most
' setup methods attach handlers before assigning values, so the assignments themselves can raise
' those handlers. _legendIndexMap and _sLabOrder translate 0-based list rows into legend indices.
' _markerCount, _lineCount and _loadingState control when BackgroundWorker01 is started with
' PlotStructure and PlotInput.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeLegendRadios()

        ' AddHandler attaches again on every call. Without this guard, a second call would make
        ' OnLegendPositionChecked run one extra time per change for each of the 25 buttons.
        If _isInitialized2 = False Then 'the rest of this sub sets up the radio button group
            AddHandler ForestRadioButton13.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton12.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton11.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton4.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton1.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton21.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton20.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton7.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton3.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton19.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton18.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton17.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton6.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton2.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton16.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton15.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton14.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton5.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton10.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton9.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler ForestRadioButton8.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioButton04.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioButton03.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioButton02.CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler RadioButton01.CheckedChanged, AddressOf OnLegendPositionChecked
        End If

        ' The handlers are attached by this point, so setting Checked to True on a button that was
        ' not already checked raises CheckedChanged and runs OnLegendPositionChecked during the
        ' sync. Inside 0 uses the outside buttons and 1 the inside buttons. Any other Inside
        ' value, and any Position without a case, checks nothing.
        Select Case PlotStructure.Legend.Inside

            Case 0
                Select Case PlotStructure.Legend.Position

                    Case 0
                        ForestRadioButton13.Checked = True
                    Case 1
                        ForestRadioButton12.Checked = True
                    Case 2
                        ForestRadioButton11.Checked = True
                    Case 11
                        ForestRadioButton5.Checked = True
                    ' Position 12 outside has an empty case, so no button is checked for it.
                    Case 12
                    Case 3
                        ForestRadioButton10.Checked = True
                    Case 4
                        ForestRadioButton9.Checked = True
                    Case 5
                        ForestRadioButton8.Checked = True
                    Case 6
                        ForestRadioButton4.Checked = True
                    Case 7
                        ForestRadioButton3.Checked = True
                    Case 8
                        ForestRadioButton2.Checked = True
                    Case 9
                        ForestRadioButton7.Checked = True
                    Case 13
                        RadioButton04.Checked = True
                    Case 14
                        RadioButton03.Checked = True
                    Case 15
                        RadioButton02.Checked = True
                    Case 16
                        RadioButton01.Checked = True
                    Case 10
                        ForestRadioButton6.Checked = True
                End Select

            Case 1
                ' Inside positions have buttons only for 0 to 5, 7, 10 and 12.
                Select Case PlotStructure.Legend.Position
                    Case 0
                        ForestRadioButton1.Checked = True
                    Case 1
                        ForestRadioButton21.Checked = True
                    Case 2
                        ForestRadioButton20.Checked = True
                    Case 3
                        ForestRadioButton16.Checked = True
                    Case 4
                        ForestRadioButton15.Checked = True
                    Case 5
                        ForestRadioButton14.Checked = True
                    Case 7
                        ForestRadioButton19.Checked = True
                    Case 12
                        ForestRadioButton18.Checked = True
                    Case 10
                        ForestRadioButton17.Checked = True
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' TextBoxType 0 hooks Leave and 1 hooks TextChanged. Any other value attaches nothing but
    ''' still sets the text.
    ''' </summary>
    Private Sub BindTextBox(
        ByVal TextBoxType As Integer,
        ByRef TextBoxClass As TextBoxNC,
        ByVal SetTextBox As String)

        If _isInitialized2 = False Then 'the rest of this sub sets up the text box position events
            Select Case TextBoxType 'set up events 
                Case 0
                    AddHandler TextBoxClass.Leave, AddressOf ApplyEditedText 'for X and Y values, use leave event to avoid needless redraws
                Case 1
                    AddHandler TextBoxClass.TextChanged, AddressOf ApplyEditedText 'for width and height, use text changed so that error traps are not needed
            End Select
        End If
        ' For type 1 the handler is already attached on the first call, so this assignment runs
        ' ApplyEditedText whenever the new text differs. Type 0 boxes react only once focus leaves
        ' them.
        TextBoxClass.Text = SetTextBox 'fill text box in at the end

    End Sub

    ''' <summary>
    ''' Index 0 gives ScaleInteger 0, shows the log combo and hides the text combo. Any other index,
    ''' including -1 with nothing selected, gives 1 and swaps the visibility. ScaleInteger is ByRef,
    ''' so the result lands in the caller's variable.
    ''' </summary>
    Private Sub ToggleComboVisibility(ByRef ScaleCombo As ComboBox, ByRef LogCombo As ComboBox, ByRef Text As ComboBox, ByRef ScaleInteger As Integer)
        'This sub sets up the scale combo boxes

        Dim Temp As Integer
        Temp = ScaleCombo.SelectedIndex

        Select Case Temp
            Case 0
                ScaleInteger = 0
                LogCombo.Visible = True
                Text.Visible = False
            Case Else
                ScaleInteger = 1
                LogCombo.Visible = False
                Text.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Index 0 gives 0 and disables SpinControl. Any other index, including -1, gives 1 and enables
    ''' it. The result is written back through the ByRef LogInteger.
    ''' </summary>
    Private Sub ToggleEnabledByCombo(ByRef LogCombo As ComboBox, ByRef SpinControl As ComboBox, ByRef LogInteger As Integer)
        '0 means no log
        'This sub sets up the log combo boxes

        Dim Temp As Integer
        Temp = LogCombo.SelectedIndex

        Select Case Temp
            Case 0
                LogInteger = 0
                SpinControl.Enabled = False
            Case Else
                LogInteger = 1
                SpinControl.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' LayoutCombo 0 changes no scale. Value 1 copies the combo choice to both axes as index + 1,
    ''' so index 0 gives scale 1 and index 1 gives scale 2.
    ''' </summary>
    Private Sub SetAxisScale(ByVal LayoutCombo As Integer)

        Select Case LayoutCombo
            Case 0
            Case 1

                PlotStructure.Axis(0).Scale = GetComboBoxSlot1().SelectedIndex + 1
                PlotStructure.Axis(1).Scale = GetComboBoxSlot1().SelectedIndex + 1
                ' Scale 1 disables PanelSlot3 and enables the copy and help buttons, and scale 2
                ' does the reverse. Any other scale, such as 0 from an index of -1, leaves all
                ' three as they were.
                Select Case PlotStructure.Axis(1).Scale
                    Case 1
                        PanelSlot3.Enabled = False
                        GetCopyButton().Enabled = True
                        GetHelpButton().Enabled = True
                    Case 2
                        PanelSlot3.Enabled = True
                        GetCopyButton().Enabled = False
                        GetHelpButton().Enabled = False
                End Select
        End Select

        ' Runs for every LayoutCombo value, including 0 and values with no case.
        UpdateAxisOptionStates()

    End Sub
    'only columns that can be sorted have a sort list
    Private Sub FillOrderList(ByVal SortNumber As Integer)
        'This is used to display the list of columns that can be sorted by

        Dim NumberSortable As Integer

        GetListBoxSlot2().Items.Clear()
        NumberSortable = PlotStructure.NumOrder
        ' The upper bound is NumOrder, yet slots up to 16 are written below, so NumOrder must be
        ' at least 16. The labels are read from StringTable by number.
        Dim ColumnLabels(PlotStructure.NumOrder) As String
        ColumnLabels(0) = StringTable.ReadString(16507)
        ColumnLabels(1) = StringTable.ReadString(8223)
        ColumnLabels(2) = StringTable.ReadString(89958)
        ColumnLabels(3) = StringTable.ReadString(90011)
        ColumnLabels(4) = StringTable.ReadString(90068)
        ColumnLabels(5) = StringTable.ReadString(90099)
        ColumnLabels(6) = StringTable.ReadString(90134)
        ColumnLabels(7) = StringTable.ReadString(90167)
        ColumnLabels(8) = StringTable.ReadString(90202)
        ColumnLabels(9) = StringTable.ReadString(90241)
        ColumnLabels(10) = StringTable.ReadString(90278)
        ColumnLabels(11) = StringTable.ReadString(183503)
        ColumnLabels(12) = StringTable.ReadString(183538)
        ColumnLabels(13) = StringTable.ReadString(26792)
        ColumnLabels(14) = StringTable.ReadString(26815)
        ColumnLabels(15) = StringTable.ReadString(38132)
        ColumnLabels(16) = StringTable.ReadString(24508)

        ' The loop is inclusive, giving NumOrder + 1 rows. Row k shows the label in slot Order(k);
        ' for example, Order(0) = 3 puts slot 3's label first. SortNumber is a row index into this
        ' reordered list, not a slot number.
        For Counter = 0 To NumberSortable
            GetListBoxSlot2().Items.Add(ColumnLabels(PlotStructure.Order(Counter)))
        Next
        GetListBoxSlot2().SelectedIndex = SortNumber
    End Sub

    'sets up the list of items that can be put as legend entries
    Private Sub FillLegendList(ByVal LegendSortNumber As Integer)

        GetListBoxSlot1().Items.Clear()
        ' Only slots 0 to 2 are filled, and each EntryOrder value picks one of them for a row. The
        ' loop adds NumEntryOrder + 1 rows, and LegendSortNumber selects by row.
        Dim ColumnsAvailable(PlotStructure.Legend.NumEntryOrder) As String
        ' Only slot 0 depends on the factor count; exactly one factor reads a different string
        ' there.
        If PlotStructure.NumFactors = 1 Then
            ColumnsAvailable(0) = StringTable.ReadString(26756)
            ColumnsAvailable(1) = StringTable.ReadString(26792)
            ColumnsAvailable(2) = StringTable.ReadString(26815)
        Else
            ColumnsAvailable(0) = StringTable.ReadString(89439)
            ColumnsAvailable(1) = StringTable.ReadString(26792)
            ColumnsAvailable(2) = StringTable.ReadString(26815)
        End If

        For Counter = 0 To PlotStructure.Legend.NumEntryOrder
            GetListBoxSlot1().Items.Add(ColumnsAvailable(PlotStructure.Legend.EntryOrder(Counter)))
        Next
        GetListBoxSlot1().SelectedIndex = LegendSortNumber
    End Sub

    Private Sub FillConnectionList()

        Dim OKLabel As Boolean
        Dim Temp As Integer

        ' _legendIndexMap is 1-based while list rows are 0-based, hence the + 1. The selected
        ' row's legend index is saved before Clear resets the selection, so the same entry can be
        ' found again after the rebuild. With nothing selected, index -1 reads slot 0.
        Temp = _legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)
        GetCheckedListBox1().Items.Clear()

        Dim TempCount As Integer
        TempCount = 0


        GetPanel82().Enabled = False

        GetPanel6().Enabled = False

        Dim NumLabels As Integer

        If PlotStructure.NumFactors = 1 Then
            If PlotStructure.BarS.ShowConnectBetweenMeans <> 0 Then

                TempCount = TempCount + 1
                ' The row's checkbox mirrors TextLabels(4).Show: 0 leaves it unchecked and any
                ' other value checks it.
                _legendIndexMap(TempCount) = 4 'only one line type
                If PlotStructure.Legend.TextLabels(_legendIndexMap(TempCount)).Show = 0 Then
                    OKLabel = False
                Else
                    OKLabel = True
                End If
                NumLabels = GetCheckedListBox1().Items.Add(StringTable.ReadString(83442), OKLabel)

            End If

        Else
            If PlotStructure.BarS.ShowConnectBetweenMeans <> 0 Then

                TempCount = TempCount + 1
                ' With several factors, between-means maps to text label 7 and within-means to 8.
                ' They are added in that order, so map slot n always matches row n - 1.
                _legendIndexMap(TempCount) = 7
                If PlotStructure.Legend.TextLabels(_legendIndexMap(TempCount)).Show = 0 Then
                    OKLabel = False
                Else
                    OKLabel = True
                End If
                NumLabels = GetCheckedListBox1().Items.Add(StringTable.ReadString(183589), OKLabel)

            End If

            If PlotStructure.BarS.ShowConnectWithinMeans <> 0 Then

                TempCount = TempCount + 1
                _legendIndexMap(TempCount) = 8
                If PlotStructure.Legend.TextLabels(_legendIndexMap(TempCount)).Show = 0 Then
                    OKLabel = False
                Else
                    OKLabel = True
                End If
                NumLabels = GetCheckedListBox1().Items.Add(StringTable.ReadString(183624), OKLabel)


            End If

        End If

        ' Example: with both lines shown and row 1 (label 8) selected, Temp is 8. The rebuilt map
        ' has 7 and 8, so row 1 is reselected. If between-means is turned off, the map holds only
        ' 8 and row 0 is chosen.
        If TempCount > 0 Then
            Dim IsSet As Integer
            IsSet = 0
            Dim counter As Integer
            ' Only slots 1 to TempCount are searched, because later slots can still hold values
            ' from an earlier, longer list.
            For counter = 1 To TempCount
                If _legendIndexMap(counter) = Temp Then
                    GetCheckedListBox1().SelectedIndex = counter - 1
                    IsSet = 1 'has been set, don't redo it
                    Exit For
                End If
            Next

            ' When the old entry is gone, the first row is selected, and any exception from that
            ' assignment is ignored.
            If IsSet = 0 Then
                Try
                    GetCheckedListBox1().SelectedIndex = 0
                Catch
                End Try
            End If
        End If
    End Sub

    Private Sub DisableOptionControl()

        GetPanel03().Enabled = False

    End Sub
    Private Sub ApplyLegendSymbols()
        'the annotaiton code

        Dim ListPosition As Integer
        ' SelectedIndex + 1 is 0 when nothing is selected. Only a real selection is translated
        ' through _sLabOrder; otherwise 0 is passed on.
        ListPosition = GetCheckedListBox16().SelectedIndex + 1
        If ListPosition > 0 Then
            ListPosition = _sLabOrder(ListPosition)
        End If

        GetPanel114().Enabled = False

        PlotStructure.Legend.NumSLab = PlotStructure.ExtraSymbols.NumRefs
        ' ReDim Preserve keeps the existing symbol labels and sets the upper bound to NumRefs,
        ' dropping labels past it or adding default ones. This keeps NumSLab and the array matched
        ' to the reference count.
        ReDim Preserve PlotStructure.Legend.SymbolLabels(PlotStructure.ExtraSymbols.NumRefs)

        FillExtraRefList(ListPosition)

    End Sub

    Private Sub StartRedraw()
        'If a request comes in while it is already busy, a flag is set to indicate
        'that there is more work to be done.
        If Not _isInitialized2 Then Exit Sub
        ' _markerCount marks a run in progress and _loadingState a load in progress. A request
        ' while either is nonzero only sets _lineCount. RunWorkerAsync throws while the worker is
        ' busy, so _markerCount has to stay 1 until that run ends.
        If (_markerCount = 0) And (_loadingState = 0) Then
            _markerCount = 1
            ' Forest data is rebuilt before the worker starts, only for GraphicsInitType 1 and
            ' only when _exGroupsChanged is 1. Clearing the flag lets the next redraw skip the
            ' rebuild.
            If (PlotInput.SPL.GraphicsInitType = 1) Then
                If _exGroupsChanged = 1 Then
                    BuildForestData()
                    _exGroupsChanged = 0
                End If
            End If
            ' Cleared at the start, so only requests arriving after this run began count as
            ' pending.
            _lineCount = 0
            ' The worker receives both objects in one two-element array: index 0 is PlotStructure
            ' and index 1 is PlotInput. The receiving code must read them by these positions.
            Dim BackgroundWorkerParams(1) As Object
            BackgroundWorkerParams(0) = PlotStructure
            BackgroundWorkerParams(1) = PlotInput
            BackgroundWorker01().RunWorkerAsync(BackgroundWorkerParams)
        Else
            _lineCount = 1
        End If
    End Sub


    Private Sub RebuildVerticalLabels()
        'This code is typically used as a cleanup when changes are made to the label settings

        Dim LimitCounter As Integer
        Dim counter As Integer
        Dim OldNumVLab As Integer
        OldNumVLab = PlotStructure.Legend.NumVLab
        ' The old labels are cloned here because the ReDim below has no Preserve and discards the
        ' old array.
        Dim templabel(OldNumVLab) As LegendStructures.LegendGroupType

        For counter = 0 To PlotStructure.Legend.NumVLab
            templabel(counter) = PlotStructure.Legend.ValueLabels2(counter).Clone
        Next

        ' Slots 0 to NumLines keep their labels by position, and the extra-line slots follow them.
        ' Copying 0 to NumLines needs the old NumVLab to be at least NumLines.
        PlotStructure.Legend.NumVLab = PlotStructure.NumLines + PlotStructure.NumExtraLines

        ReDim PlotStructure.Legend.ValueLabels2(PlotStructure.Legend.NumVLab)
        For counter = 0 To PlotStructure.NumLines
            PlotStructure.Legend.ValueLabels2(counter) = templabel(counter).Clone
        Next

        LimitCounter = PlotStructure.NumLines
        Dim AddonLineLabel As String
        Dim TempInteger As Integer
        For extrasymcounter = 1 To PlotStructure.NumExtraLines
            AddonLineLabel = PlotStructure.ExtraLines(extrasymcounter).Label
            TempInteger = 0 'not found
            ' Extra-line labels are matched by RefLineLabel text, not by position, and the last
            ' match wins because the loop never exits early. Example: with NumLines 3, old extras
            ' A at 4 and B at 5, and new extras B and C, slot 4 gets a clone of old slot 5. Slot 5
            ' gets defaults for C, and NumVLab becomes 5.
            For counter = PlotStructure.NumLines + 1 To OldNumVLab
                If AddonLineLabel = templabel(counter).RefLineLabel Then
                    TempInteger = counter
                End If
            Next

            LimitCounter = LimitCounter + 1

            If TempInteger > 0 Then
                PlotStructure.Legend.ValueLabels2(LimitCounter) = templabel(TempInteger).Clone
            Else
                ' A new extra line gets defaults: its own label as text, a title from the string
                ' table, no custom font, label or layout, length 20, width 1, and hidden.
                ' RefLineLabel is set so later rebuilds can match it.
                PlotStructure.Legend.ValueLabels2(LimitCounter).TxT.SetText(1, AddonLineLabel)
                PlotStructure.Legend.ValueLabels2(LimitCounter).TxT.ApplyLayoutPreset(1)
                PlotStructure.Legend.ValueLabels2(LimitCounter).Title.SetText(1, StringTable.ReadString(50523))
                PlotStructure.Legend.ValueLabels2(LimitCounter).Title.ApplyLayoutPreset(1)

                PlotStructure.Legend.ValueLabels2(LimitCounter).CustomFont = 0
                PlotStructure.Legend.ValueLabels2(LimitCounter).CustomFont = 0
                PlotStructure.Legend.ValueLabels2(LimitCounter).CustomLabel = 0
                PlotStructure.Legend.ValueLabels2(LimitCounter).CustomLayout = 0


                PlotStructure.Legend.ValueLabels2(LimitCounter).Length = 20
                PlotStructure.Legend.ValueLabels2(LimitCounter).Show = 0
                PlotStructure.Legend.ValueLabels2(LimitCounter).Width = 1
                PlotStructure.Legend.ValueLabels2(LimitCounter).RefLineLabel = AddonLineLabel
            End If

        Next

        FillLegendLabelList(PlotStructure.Legend.NumVLab - 1)

    End Sub

    Private Sub InitializeLayout()
        Dim eachPage As TabPage
        Dim eachControl As Control
        For Each eachPage In MainTabs.TabPages
            ' The page's Controls are copied into an ArrayList first. Adding a control to
            ' FooterBorderPanel removes it from its page, which would change the collection being
            ' enumerated and throw.
            For Each eachControl In New System.Collections.ArrayList(eachPage.Controls)
                FooterBorderPanel.Controls.Add(eachControl)
            Next
        Next

        Dim MyControlAdd As Control
        ' _pendingIndex grows by one for each ButtonOrange child of NcPanel, and other control
        ' types are skipped.
        For Each MyControlAdd In NcPanel.Controls
            If TypeOf (MyControlAdd) Is ButtonOrange Then
                _pendingIndex = _pendingIndex + 1
                AddHandler MyControlAdd.MouseDown, AddressOf SelectButton

            End If
        Next

        ' Calls the handler directly with a made-up left click so ButtonOrange13 starts out
        ' selected.
        SelectButton(ButtonOrange13, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Sub ArrangeLayers()

        ' SendToBack and BringToFront reorder each control among its parent's children. Among
        ' controls sharing a parent, later BringToFront calls end on top, so ExportButton ends
        ' above ResetButton, ApplyButton2 and ButtonOrange1.
        ButtonOrange13.SendToBack()
        ButtonOrange1.BringToFront()
        ApplyButton2.BringToFront()
        ResetButton.BringToFront()
        ExportButton.BringToFront()

    End Sub

End Class
End Namespace
