' Keeps the box plot form's axis, order and legend lists in step with the _boxPlot settings
' object, and starts background redraws. The fill and rebuild methods share one pattern. They note
' the entry selected now, clear the list, and add a row for each active item. A 1-based index map
' records which setting each row stands for, and the old selection is then found again by that
' setting rather than by row position. RunBackgroundUpdate sends _boxPlot and InputData to
' RenderWorker, but only when no run is in progress; otherwise it just marks a refresh as pending.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Responds to a change in an axis scale control; a whichControl of 0 or any value other than 1
    ''' only reaches RefreshAxisOptions at the end.
    ''' </summary>
    Private Sub OnAxisScaleChanged(ByVal whichControl As Integer)

        Select Case whichControl
            Case 0
            Case 1
                ' The combo's 0-based index becomes a 1-based scale, so index 0 gives scale 1 and
                ' index 1 gives scale 2; both axes always get the same scale.
                _boxPlot.Axis(0).Scale = GetComboBox12().SelectedIndex + 1
                _boxPlot.Axis(1).Scale = GetComboBox12().SelectedIndex + 1
                ' Scale 1 and scale 2 switch panel23 and the two buttons in opposite directions;
                ' any other scale value leaves their enabled state as it was.
                Select Case _boxPlot.Axis(1).Scale
                    Case 1
                        panel23.Enabled = False
                        ButtonSlot22.Enabled = True
                        ButtonSlot28.Enabled = True
                    Case 2
                        panel23.Enabled = True
                        ButtonSlot22.Enabled = False
                        ButtonSlot28.Enabled = False
                End Select
        End Select

        ' Runs for every whichControl, so axis options are refreshed even when no scale was
        ' changed.
        RefreshAxisOptions()

    End Sub

    ''' <summary>
    ''' Lists the plot order entries in the order given by _boxPlot.SubOrder, then restores the
    ''' caller's selected row.
    ''' </summary>
    Private Sub FillOrderList(ByVal selectedIndex As Integer)

        ListBox2.Items.Clear()

        ' The upper bound is _boxPlot.NumOrder, and fixed slots 0 to 21 are written below, so
        ' NumOrder must be at least 21 or an index error follows.
        Dim Plot(_boxPlot.NumOrder) As String
        Plot(0) = Reporting.StringTable.ReadString(16507)
        Plot(1) = Reporting.StringTable.ReadString(8223)
        Plot(2) = Reporting.StringTable.ReadString(89958)
        Plot(3) = Reporting.StringTable.ReadString(90011)
        Plot(4) = Reporting.StringTable.ReadString(90068)
        Plot(5) = Reporting.StringTable.ReadString(90099)
        Plot(6) = Reporting.StringTable.ReadString(90134)
        Plot(7) = Reporting.StringTable.ReadString(90167)
        Plot(8) = Reporting.StringTable.ReadString(90202)
        Plot(9) = Reporting.StringTable.ReadString(90241)
        Plot(10) = Reporting.StringTable.ReadString(96113)
        Plot(11) = Reporting.StringTable.ReadString(39289)
        Plot(12) = Reporting.StringTable.ReadString(96175)
        Plot(13) = Reporting.StringTable.ReadString(39431)
        Plot(14) = Reporting.StringTable.ReadString(96144)
        Plot(15) = Reporting.StringTable.ReadString(39448)
        Plot(16) = Reporting.StringTable.ReadString(53405)
        Plot(17) = Reporting.StringTable.ReadString(120573)
        Plot(18) = Reporting.StringTable.ReadString(26792)
        Plot(19) = Reporting.StringTable.ReadString(26815)
        Plot(20) = Reporting.StringTable.ReadString(38132)
        Plot(21) = Reporting.StringTable.ReadString(24508)

        Dim I As Integer
        ' The loop is inclusive of NumOrderDisplayed, so NumOrderDisplayed + 1 rows are added.
        ' SubOrder maps each display row to a label slot; for example, SubOrder(0) = 3 makes
        ' Plot(3) the first row.
        For I = 0 To _boxPlot.NumOrderDisplayed
            ListBox2.Items.Add(Plot(_boxPlot.SubOrder(I)))
        Next

        ' selectedIndex must be -1 or below the row count just added, or the ListBox throws.
        ListBox2.SelectedIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Builds the legend entry order list in the same way as FillOrderList, from four label slots
    ''' ordered by Legend.EntryOrder.
    ''' </summary>
    Private Sub FillLegendList(ByVal selectedIndex As Integer)

        ListBox1.Items.Clear()

        Dim Lab(_boxPlot.Legend.NumEntryOrder) As String
        ' Slot 0 is one of two strings, chosen by CellClassifier.ChooseByFlag from
        ' _boxPlot.NumFactors.
        Lab(0) = Reporting.CellClassifier.ChooseByFlag(_boxPlot.NumFactors, Reporting.StringTable.ReadString(26756), Reporting.StringTable.ReadString(89439))
        Lab(1) = Reporting.StringTable.ReadString(53405)
        Lab(2) = Reporting.StringTable.ReadString(26792)
        Lab(3) = Reporting.StringTable.ReadString(26815)

        Dim I As Integer
        ' Inclusive upper bound, so NumEntryOrder + 1 rows are added, and each EntryOrder value
        ' must be in 0 to 3.
        For I = 0 To _boxPlot.Legend.NumEntryOrder
            ListBox1.Items.Add(Lab(_boxPlot.Legend.EntryOrder(I)))
        Next

        ListBox1.SelectedIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Rebuilds the connect-line legend list, with one checked row per connect line that is shown.
    ''' </summary>
    Private Sub FillLegend()

        Dim isChecked As Boolean
        ' Read before the list is cleared. With no selection SelectedIndex is -1, so previousItem
        ' comes from _itemIndexMap(0).
        Dim previousItem As Integer = _itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)
        GetCheckedListBox50().Items.Clear()
        Dim count As Integer = 0
        GetPanelNC522().Enabled = False
        GetPanelNC322().Enabled = False
        Dim found, index As Integer

        ' Each connect line's Active flag is copied from its matching Show flag first, so drawing
        ' and the list agree on which lines exist.
        With _boxPlot.Box.Side(0)
            .ConnectBetween.Active = .ShowConnectBetween
            .ConnectWithin.Active = .ShowConnectWithin
        End With
        With _boxPlot.Box.Side(1)
            .ConnectBetween.Active = .ShowConnectBetween
            .ConnectWithin.Active = .ShowConnectWithin
        End With
        _boxPlot.Box.ConnectBetween50.Active = _boxPlot.Box.ShowConnectBetween50
        _boxPlot.Box.ConnectWithin50.Active = _boxPlot.Box.ShowConnectWithin50
        _boxPlot.Box.ConnectBetweenMeans.Active = _boxPlot.Box.ShowConnectBetweenMeans
        _boxPlot.Box.ConnectWithinMeans.Active = _boxPlot.Box.ShowConnectWithinMeans

        ' With one factor only codes 1 to 4 are used, and code 4 means the between-means line.
        ' With more factors codes run 1 to 8, and code 4 means side 0's within line, so what a
        ' code means depends on NumFactors.
        If _boxPlot.NumFactors = 1 Then
            If _boxPlot.Box.Side(0).ShowConnectBetween <> 0 Then
                ' count is both the 1-based map slot and one more than the list row.
                ' _itemIndexMap(count) stores the legend code for row count - 1, which also
                ' indexes Legend.TextLabels.
                count = count + 1
                _itemIndexMap(count) = 1
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                ' The row text depends on CurrentDataInputType; Summary, MeansPlot and the two
                ' DiffsPlot types share one caption here, and every other type gets the
                ' alternative.
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120604), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120627), isChecked)
                End Select
            End If
            If _boxPlot.Box.ShowConnectBetween50 <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 2
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                ' The 50 line has a separate caption for Summary, for MeansPlot and for the
                ' DiffsPlot pair, plus a default.
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(83455), isChecked)
                    Case Enums._ProcDataInputType.MeansPlot
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(108516), isChecked)
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120202), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120658), isChecked)
                End Select
            End If
            If _boxPlot.Box.Side(1).ShowConnectBetween <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 3
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120689), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120712), isChecked)
                End Select
            End If
            If _boxPlot.Box.ShowConnectBetweenMeans <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 4
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                ' The between-means row has one caption for every data input type.
                GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(108516), isChecked)
            End If
        Else
            If _boxPlot.Box.Side(0).ShowConnectBetween <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 1
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120743), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120778), isChecked)
                End Select
            End If
            If _boxPlot.Box.ShowConnectBetween50 <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 2
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120823), isChecked)
                    Case Enums._ProcDataInputType.MeansPlot
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120856), isChecked)
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120889), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120934), isChecked)
                End Select
            End If
            If _boxPlot.Box.Side(1).ShowConnectBetween <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 3
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120971), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121006), isChecked)
                End Select
            End If
            ' The within-line rows (codes 4, 5, 6 and 8) exist only with more than one factor.
            If _boxPlot.Box.Side(0).ShowConnectWithin <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 4
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121051), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121080), isChecked)
                End Select
            End If
            If _boxPlot.Box.ShowConnectWithin50 <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 5
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121119), isChecked)
                    Case Enums._ProcDataInputType.MeansPlot
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121146), isChecked)
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121173), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121212), isChecked)
                End Select
            End If
            If _boxPlot.Box.Side(1).ShowConnectWithin <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 6
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                Select Case CurrentDataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121243), isChecked)
                    Case Else
                        GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121272), isChecked)
                End Select
            End If
            If _boxPlot.Box.ShowConnectBetweenMeans <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 7
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(120856), isChecked)
            End If
            If _boxPlot.Box.ShowConnectWithinMeans <> 0 Then
                count = count + 1
                _itemIndexMap(count) = 8
                If _boxPlot.Legend.TextLabels(_itemIndexMap(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                GetCheckedListBox50().Items.Add(Reporting.StringTable.ReadString(121146), isChecked)
            End If
        End If

        ' The old selection is found again by legend code, not by row. For example, if code 3 was
        ' selected and side 0's between line is now hidden, the rows hold codes 2 and 3, the match
        ' is at slot 2, and row 1 is selected.
        If count > 0 Then
            found = 0
            For index = 1 To count
                If _itemIndexMap(index) = previousItem Then
                    GetCheckedListBox50().SelectedIndex = index - 1
                    found = 1
                    Exit For
                End If
            Next
            If found = 0 Then
                ' If the old code is gone, the first row is selected; any exception from setting
                ' it is caught and ignored.
                Try
                    GetCheckedListBox50().SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the percentile segment legend list with the same map-and-restore pattern as
    ''' FillLegend, using _boxLabIndexes as the 1-based map.
    ''' </summary>
    Private Sub RebuildSegmentList()

        Dim isChecked As Boolean
        ' With nothing selected this reads _boxLabIndexes(0), which holds no segment, so the
        ' fallback to row 0 below applies.
        Dim previousItem As Integer = _boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)
        GetCheckedListBoxControl58().Items.Clear()
        Dim count As Integer = 0
        GetPanelControl42().Enabled = False
        GetPanelControl60().Enabled = False
        Dim segment, found, index As Integer

        ' Segments are numbered from 1 to LegendBP.NumLab, and only those whose PTile.Seg entry is
        ' active get a row. A skipped segment shifts later rows, which is why the map is needed.
        For segment = 1 To _boxPlot.LegendBP.NumLab
            If _boxPlot.PTile.Seg(segment).Active <> 0 Then
                count = count + 1
                _boxLabIndexes(count) = segment
                If _boxPlot.LegendBP.Lab(_boxLabIndexes(count)).Show = 0 Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                ' _suppressUpdates is 1 only while each item is added and goes back to 0 straight
                ' after.
                _suppressUpdates = 1
                GetCheckedListBoxControl58().Items.Add(_boxPlot.LegendBP.SegLabel(segment), isChecked)
                _suppressUpdates = 0
            End If
        Next

        If count > 0 Then
            found = 0
            For index = 1 To count
                If _boxLabIndexes(index) = previousItem Then
                    Try
                        ' Any exception from setting the selection is caught and ignored, but the
                        ' match still counts as found, so no fallback to row 0 follows.
                        GetCheckedListBoxControl58().SelectedIndex = index - 1
                    Catch ex As Exception
                    End Try
                    found = 1
                    Exit For
                End If
            Next
            If found = 0 Then
                Try
                    GetCheckedListBoxControl58().SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only disables Panel102; its contents are not changed.
    ''' </summary>
    Private Sub DisableSecondaryControl()

        GetPanel102().Enabled = False

    End Sub

    ''' <summary>
    ''' Resizes the symbol legend labels to the current count of extra symbol references and reloads
    ''' that list, keeping the selected entry.
    ''' </summary>
    Private Sub UpdateLegendSymbols()

        ' The row is turned into a 1-based slot. With no selection, -1 + 1 gives 0, which is
        ' passed on as is instead of going through _sLabIndexMap.
        Dim selected As Integer = GetCheckedListBox49().SelectedIndex + 1
        If selected > 0 Then
            selected = _sLabIndexMap(selected)
        End If

        GetPanel30().Enabled = False
        ' NumSLab and the upper bound of SymbolLabels are both set to ExtraSymbols.NumRefs, so
        ' their sizes match before LoadSymbolRefs reads them.
        _boxPlot.Legend.NumSLab = _boxPlot.ExtraSymbols.NumRefs
        ' Preserve keeps existing labels up to the new bound; labels past a smaller bound are
        ' dropped.
        ReDim Preserve _boxPlot.Legend.SymbolLabels(_boxPlot.ExtraSymbols.NumRefs)

        LoadSymbolRefs(selected)

    End Sub

    ''' <summary>
    ''' Starts an asynchronous render of the box plot when the form is ready and idle; otherwise it
    ''' records that a refresh is still owed.
    ''' </summary>
    Private Sub RunBackgroundUpdate()

        ' Before the form is ready a call does nothing at all; _pendingRefresh is not set either.
        If Not _isReady Then
            Exit Sub
        End If

        ' A run starts only when _backgroundState and _errBarPhase are both 0. Setting
        ' _backgroundState to 1 right away stops a second call from calling RunWorkerAsync on a
        ' busy worker, which would throw.
        If _backgroundState = 0 And _errBarPhase = 0 Then
            _backgroundState = 1
            ' The box plot data is rebuilt only for graphics init type 1 and only once per change
            ' of data limits; the flag is then cleared.
            If InputData.SPL.GraphicsInitType = 1 AndAlso _dataLimitsChanged = 1 Then
                Reporting.LegendDrawing.BuildBoxPlotData(_boxPlot.Ex, InputData, CurrentDataInputType)
                _dataLimitsChanged = 0
            End If
            ' The pending flag is cleared because this run covers any request made earlier.
            _pendingRefresh = 0
            ' The worker gets _boxPlot and InputData together as an object array.
            RenderWorker.RunWorkerAsync(New Object() {_boxPlot, InputData})
        Else
            ' While a run or the error-bar phase is in progress, a call only sets _pendingRefresh
            ' to 1.
            _pendingRefresh = 1
        End If

    End Sub

End Class
End Namespace
