' Fills the violin plot form's list boxes from the plot settings held in _violinPlot, and starts
' the background plot worker. Three maps (_tLabIndexMap, _bpLabIndexMap, _sLabIndexMap) tie
' 1-based list rows to label numbers in the plot's legends. Each checked-list rebuild follows the
' same order: read the map entry for the current row, clear the list, rebuild the map and rows
' together, then select the row whose label number matches the old one, or the first row.
' RunPlotWorker starts rendering only when the form is ready and both _segmentCount and
' _errorBarDepth are zero.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the sort-order list. Names are stored by order code, and each displayed position j
    ''' shows the name for code SubOrder(j). For example, if SubOrder(0) = 3, the first row reads
    ''' choicenames(3). After filling, the row given by curitem is selected.
    ''' </summary>
    Private Sub FillOrderList(ByVal curitem As Integer)

        ListBoxControl2.Items.Clear()

        ' In Visual Basic the bound is the upper index, so the array has NumOrder + 1 slots,
        ' addressed by order code rather than by list row.
        Dim choicenames(_violinPlot.NumOrder) As String
        choicenames(0) = StringTable.ReadString(16507)
        choicenames(1) = StringTable.ReadString(8223)
        choicenames(2) = StringTable.ReadString(89958)
        choicenames(3) = StringTable.ReadString(90011)
        choicenames(4) = StringTable.ReadString(90068)
        choicenames(5) = StringTable.ReadString(90099)
        choicenames(6) = StringTable.ReadString(90134)
        choicenames(7) = StringTable.ReadString(90167)
        choicenames(8) = StringTable.ReadString(90202)
        choicenames(9) = StringTable.ReadString(90241)
        choicenames(10) = StringTable.ReadString(96113)
        choicenames(11) = StringTable.ReadString(39289)
        choicenames(12) = StringTable.ReadString(514514)
        choicenames(13) = StringTable.ReadString(39431)
        choicenames(14) = StringTable.ReadString(96144)
        choicenames(15) = StringTable.ReadString(39448)
        choicenames(16) = StringTable.ReadString(53405)
        choicenames(17) = StringTable.ReadString(120573)
        choicenames(18) = StringTable.ReadString(26792)
        choicenames(19) = StringTable.ReadString(26815)
        choicenames(20) = StringTable.ReadString(38132)
        choicenames(21) = StringTable.ReadString(24508)


        ' The bound is inclusive, so NumOrderDisplayed + 1 rows are added. Rows follow SubOrder,
        ' not the order of choicenames.
        For j = 0 To _violinPlot.NumOrderDisplayed
            Dim addind As Integer = ListBoxControl2.Items.Add(choicenames(_violinPlot.SubOrder(j)))
        Next

        ListBoxControl2.SelectedIndex = curitem

    End Sub
    ''' <summary>
    ''' Same scheme as FillOrderList, but for the legend's entry order. It uses four named codes,
    ''' looked up through Legend.EntryOrder, and ends by selecting curitem.
    ''' </summary>
    Private Sub FillLegendList(ByVal curitem As Integer)

        ListBoxControl1.Items.Clear()

        Dim choicenames(_violinPlot.Legend.NumEntryOrder) As String
        ' Code 0's text is picked by CellClassifier.ChooseByFlag from two strings, based on
        ' NumFactors. The other codes have fixed text.
        choicenames(0) = CellClassifier.ChooseByFlag(_violinPlot.NumFactors, StringTable.ReadString(26756), StringTable.ReadString(89439))
        choicenames(1) = StringTable.ReadString(53405)
        choicenames(2) = StringTable.ReadString(26792)
        choicenames(3) = StringTable.ReadString(26815)

        ' Runs from 0 to NumEntryOrder inclusive, which matches the array's NumEntryOrder + 1
        ' slots.
        For j = 0 To _violinPlot.Legend.NumEntryOrder
            Dim addind As Integer = ListBoxControl1.Items.Add(choicenames(_violinPlot.Legend.EntryOrder(j)))
        Next

        ListBoxControl1.SelectedIndex = curitem

    End Sub
    ''' <summary>
    ''' Rebuilds the checked list of connecting-line labels. A row appears only for a line type that
    ''' is switched on. Its check mark comes from that label's Show value, and _tLabIndexMap records
    ''' which legend text label each row stands for.
    ''' </summary>
    Private Sub PopulateLegendList()

        ' Captured before Clear, because clearing discards the selection. With no selection
        ' SelectedIndex is -1, so this reads map slot 0. With the second row selected it reads
        ' _tLabIndexMap(2).
        Dim cpitem As Integer = _tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)
        GetCheckedListBoxSlot24().Items.Clear()
        Dim ct As Integer = 0

        ' Both panels are left disabled here, and nothing in this method turns them back on.
        PanelSlot25.Enabled = False
        PanelSlot15.Enabled = False

        ' Copies every Show flag into the matching Active flag, so a line counts as active exactly
        ' when it is shown. This covers all eight flags, not only the ones listed for the current
        ' factor count.
        With _violinPlot.Box
            .Side(0).ConnectBetween.Active = .Side(0).ShowConnectBetween
            .Side(0).ConnectWithin.Active = .Side(0).ShowConnectWithin
            .Side(1).ConnectBetween.Active = .Side(1).ShowConnectBetween
            .Side(1).ConnectWithin.Active = .Side(1).ShowConnectWithin
            .ConnectBetween50.Active = .ShowConnectBetween50
            .ConnectWithin50.Active = .ShowConnectWithin50
            .ConnectBetweenMeans.Active = .ShowConnectBetweenMeans
            .ConnectWithinMeans.Active = .ShowConnectWithinMeans
        End With
        ' With one factor at most four rows are possible, using label numbers 1 to 4. Otherwise up
        ' to eight are possible, using 1 to 8. Label 4 means different lines in the two branches:
        ' between-means here, side-0 within below.
        If _violinPlot.NumFactors = 1 Then
            If _violinPlot.Box.Side(0).ShowConnectBetween Then
                ct += 1
                ' ct only grows for lines that are shown, so map slots 1..ct hold label numbers in
                ' row order. For example, if only the 50 line and side 1 are shown, slot 1 = 2,
                ' slot 2 = 3.
                _tLabIndexMap(ct) = 1
                Dim SaveTextB As Boolean
                ' Show is numeric. Zero leaves the row unchecked and any other value checks it.
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                ' The Summary, MeansPlot and both Diffs input types share one caption. Every other
                ' input type gets a second caption.
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120604), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120627), SaveTextB)
                End Select

            End If
            ' The 50 line has four captions: Summary, MeansPlot, the two Diffs types together, and
            ' all other types.
            If _violinPlot.Box.ShowConnectBetween50 Then
                ct += 1
                _tLabIndexMap(ct) = 2
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(83455), SaveTextB)
                    Case Enums._ProcDataInputType.MeansPlot
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(108516), SaveTextB)
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120202), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120658), SaveTextB)
                End Select

            End If
            If _violinPlot.Box.Side(1).ShowConnectBetween Then
                ct += 1
                _tLabIndexMap(ct) = 3
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120689), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120712), SaveTextB)
                End Select

            End If
            ' The means line uses one caption whatever the input type.
            If _violinPlot.Box.ShowConnectBetweenMeans Then
                ct += 1
                _tLabIndexMap(ct) = 4
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(108516), SaveTextB)

            End If

        Else ' If _violinPlot.NumFactors = 1 Then
            ' The multi-factor branch repeats the three between-line rows with its own captions.
            ' It then adds within-line and within-means rows that the one-factor branch never
            ' shows.
            If _violinPlot.Box.Side(0).ShowConnectBetween Then
                ct += 1
                _tLabIndexMap(ct) = 1
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120743), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120778), SaveTextB)
                End Select

            End If
            If _violinPlot.Box.ShowConnectBetween50 Then
                ct += 1
                _tLabIndexMap(ct) = 2
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120823), SaveTextB)
                    Case Enums._ProcDataInputType.MeansPlot
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120856), SaveTextB)
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120889), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120934), SaveTextB)
                End Select

            End If
            If _violinPlot.Box.Side(1).ShowConnectBetween Then
                ct += 1
                _tLabIndexMap(ct) = 3
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120971), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121006), SaveTextB)
                End Select

            End If
            ' Within lines start at label 4 here. They are numbered in the fixed order side 0, 50,
            ' side 1, between-means, within-means, which gives 4 to 8.
            If _violinPlot.Box.Side(0).ShowConnectWithin Then
                ct += 1
                _tLabIndexMap(ct) = 4
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121051), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121080), SaveTextB)
                End Select

            End If
            If _violinPlot.Box.ShowConnectWithin50 Then
                ct += 1
                _tLabIndexMap(ct) = 5
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121119), SaveTextB)
                    Case Enums._ProcDataInputType.MeansPlot
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121146), SaveTextB)
                    Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121173), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121212), SaveTextB)
                End Select

            End If
            If _violinPlot.Box.Side(1).ShowConnectWithin Then
                ct += 1
                _tLabIndexMap(ct) = 6
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Select Case DataInputType
                    Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121243), SaveTextB)
                    Case Else
                        Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121272), SaveTextB)
                End Select

            End If
            If _violinPlot.Box.ShowConnectBetweenMeans Then
                ct += 1
                _tLabIndexMap(ct) = 7
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(120856), SaveTextB)

            End If
            If _violinPlot.Box.ShowConnectWithinMeans Then
                ct += 1
                _tLabIndexMap(ct) = 8
                Dim SaveTextB As Boolean
                If _violinPlot.Legend.TextLabels(_tLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                Dim addind As Integer = GetCheckedListBoxSlot24().Items.Add(StringTable.ReadString(121146), SaveTextB)

            End If
        End If
        ' With no rows the list stays empty and nothing is selected.
        If ct > 0 Then
            Dim mp As Integer = 0
            For i = 1 To ct

                ' A linear search for the label that was selected before the rebuild. Map slots
                ' are 1-based and list rows are 0-based, hence i - 1. For example, if label 3 now
                ' sits in slot 2, row 1 is selected.
                If _tLabIndexMap(i) = cpitem Then
                    GetCheckedListBoxSlot24().SelectedIndex = i - 1
                    mp = 1
                    Exit For
                End If
            Next i
            ' The old label is gone or nothing was selected, so the first row is chosen. Any
            ' exception from the assignment is discarded.
            If mp = 0 Then

                Try
                    GetCheckedListBoxSlot24().SelectedIndex = 0
                Catch
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Builds the segment label list from the box-plot legend. Segment i gets a row only when
    ''' PTile.Seg(i).Active is set, and _bpLabIndexMap maps rows back to segment numbers for
    ''' reselection.
    ''' </summary>
    Private Sub FillSegmentList()

        ' Read before Clear, as in PopulateLegendList. No selection gives -1 and so map slot 0.
        Dim cpitem As Integer = _bpLabIndexMap(GroupsListBox.SelectedIndex + 1)
        GroupsListBox.Items.Clear()
        Dim ct As Integer = 0

        ResultsPanel.Enabled = False
        OptionsPanel.Enabled = False

        ' Segments are numbered 1 to LegendBP.NumLab. A row's caption is SegLabel(i) and its check
        ' mark comes from Lab(i).Show, where any nonzero value means checked.
        For i = 1 To _violinPlot.LegendBP.NumLab
            If _violinPlot.PTile.Seg(i).Active Then
                ct += 1
                _bpLabIndexMap(ct) = i
                Dim SaveTextB As Boolean
                If _violinPlot.LegendBP.Lab(_bpLabIndexMap(ct)).Show = 0 Then
                    SaveTextB = False
                Else
                    SaveTextB = True
                End If
                ' _suppressItemCheck is 1 only while the checked item is being added. Code that
                ' reads this flag can then tell a check state set by the fill from one the user
                ' made.
                _suppressItemCheck = 1
                Dim addind As Integer = GroupsListBox.Items.Add(_violinPlot.LegendBP.SegLabel(i), SaveTextB)
                _suppressItemCheck = 0
            End If
        Next i

        If ct > 0 Then
            Dim mp As Integer = 0
            For i = 1 To ct

                If _bpLabIndexMap(i) = cpitem Then
                    ' Here the matched selection is wrapped too, so a failing assignment is
                    ' ignored and still counts as a match. Once mp = 1, the first-row fallback is
                    ' skipped.
                    Try
                        GroupsListBox.SelectedIndex = i - 1
                    Catch
                    End Try
                    mp = 1
                    Exit For
                End If
            Next i
            If mp = 0 Then

                Try
                    GroupsListBox.SelectedIndex = 0
                Catch
                End Try
            End If
        End If

    End Sub

    Private Sub DisableLegendBox()
        Panel73.Enabled = False
    End Sub

    ''' <summary>
    ''' Resizes the symbol label array to match the current number of extra-symbol references, then
    ''' rebuilds the symbol combo. The currently selected entry is passed to it as a symbol label
    ''' number.
    ''' </summary>
    Private Sub RefreshLegendSymbols()

        ' SelectedIndex -1 gives ct = 0, which skips the map lookup and passes 0 on. A selected
        ' row is translated through _sLabIndexMap.
        Dim ct As Integer = GetCheckedListBox01().SelectedIndex + 1
        If ct > 0 Then
            ct = _sLabIndexMap(ct)
        End If
        Panel022.Enabled = False

        ' NumSLab and the array's upper bound are both set to NumRefs, keeping the count and the
        ' array size in step.
        _violinPlot.Legend.NumSLab = _violinPlot.ExtraSymbols.NumRefs
        ' Preserve keeps existing labels up to the new bound. Labels beyond it are dropped when
        ' the count shrinks, and new slots are added empty when it grows.
        ReDim Preserve _violinPlot.Legend.SymbolLabels(_violinPlot.ExtraSymbols.NumRefs)
        BuildSymbolLabCombo(ct)

    End Sub

    ''' <summary>
    ''' Starts asynchronous rendering. It does nothing until _isReady is set. When _segmentCount or
    ''' _errorBarDepth is nonzero it only sets _drawCount to 1 instead of starting the worker.
    ''' </summary>
    Private Sub RunPlotWorker()
        If Not _isReady Then
            Return
        End If

        ' And evaluates both comparisons, and both counters must be zero to start. Setting
        ' _segmentCount to 1 makes any further call take the else branch until something resets
        ' it.
        If _segmentCount = 0 And _errorBarDepth = 0 Then
            _segmentCount = 1
            ' Plot data is refilled only for GraphicsInitType 1 with _customErrorSet raised. The
            ' flag is then cleared, so each raise causes one refill.
            If PlotInput.SPL.GraphicsInitType = 1 AndAlso _customErrorSet = 1 Then
                LegendRenderer.FillViolinPlotData(_violinPlot.Ex, PlotInput, DataInputType)
                _customErrorSet = 0
            End If
            ' _drawCount is cleared because this call is the draw being run. The else branch sets
            ' it to 1 when a call arrives while a draw is blocked.
            _drawCount = 0
            Dim worker As System.ComponentModel.BackgroundWorker = PlotWorker
            ' The plot and its input travel as one Object array. The worker's DoWork handler
            ' receives it as e.Argument.
            Dim userData As Object() = {_violinPlot, PlotInput}
            worker.RunWorkerAsync(userData)

        Else
            _drawCount = 1

        End If


    End Sub
End Class
End Namespace
