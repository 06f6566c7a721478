' Turns a range of worksheet rows into a subgroup matrix for a bar chart, along with the segment
' ranges that point into it. ComputeSubgroupSizes walks the rows that pass the filter and are
' included, and sets SubgroupSize and _maxGroupCount. BuildSubgroups sizes _cellGrid from those
' two values, so it depends on ComputeSubgroupSizes having run first over the same rows. It then
' walks the rows again and fills one grid row per subgroup. While it fills the grid,
' ResetSegmentHolds and UpdateSegmentRanges turn the CalcRows and ChartRows segment bounds from
' source row numbers into grid row numbers. The methods share the _currentRow, _isFirstValue and
' _maxGroupCount fields.
Namespace Reporting
Partial Friend NotInheritable Class BarChartReport

#Region "Data"
    'Data fields for Runs procedures

    'Data fields for Output procedures

#End Region

    ''' <summary>
    ''' Groups by runs of consecutive equal labels, not by distinct labels. SubgroupSize becomes the
    ''' longest run, and _maxGroupCount becomes the number of runs.
    ''' </summary>
    Private Sub ComputeSubgroupSizes()
        'This subroutine is used to find the size of the subgroup when the size is
        ' not set by the user(SubgroupType=0).

        Dim cRowCountold, cRowCount, CurrentSize As Integer
        Dim CurLabel, OldLabel As Object
        Dim rLevel As Values.ValueType

        rLevel.VarNo = _parameters.SubgroupVar : rLevel.InternalType = ZENDEZO.Enums._InternalType.Text
        ' The flag stays True until a non-blank label is read, so leading blank labels are skipped
        ' and the counters are seeded again at the next included row.
        _isFirstValue = True 'Initialize to true

        If _parameters.SubgroupType = 0 Then
            'Assume that the nth level occurred k times.
            'Find which subgroup has - Max(k) observations. This is the subgroup size
            _parameters.SubgroupSize = 0
            For _currentRow = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _isLabelVisible = CellClassifier.IsRowIncluded(_currentRow)
                    If _isLabelVisible Then
                        If _isFirstValue = True Then
                            cRowCountold = 1 : cRowCount = 1 : rLevel.Row = _currentRow
                            CurLabel = ProcDataHelpers.GetSheetValue(rLevel) : OldLabel = ProcDataHelpers.GetSheetValue(rLevel)
                            If CurLabel <> "" Then _isFirstValue = False
                            _maxGroupCount = 1
                        Else
                            rLevel.Row = _currentRow
                            CurLabel = ProcDataHelpers.GetSheetValue(rLevel) 'get subgroup label
                            ' A blank label after the first one neither ends nor extends a run.
                            ' With labels A, blank, A, the two A rows still count as one run of 2.
                            If CurLabel <> "" Then
                                ' Example: labels A A B B B A give runs of 2, 3 and 1. That makes
                                ' cRowCount 3 and _maxGroupCount 3, because the return to A opens
                                ' a new group.
                                If CurLabel = OldLabel Then
                                    cRowCountold = cRowCountold + 1
                                    If cRowCountold > cRowCount Then
                                        cRowCount = cRowCountold
                                    End If
                                Else
                                    cRowCountold = 1
                                    _maxGroupCount = _maxGroupCount + 1
                                End If
                                OldLabel = CurLabel
                            End If
                        End If
                    End If
                End If
            Next
            ' If no included row has a non-blank label, cRowCount keeps its default of 0, so
            ' SubgroupSize becomes 0.
            _parameters.SubgroupSize = cRowCount
        Else
            ' With a fixed size, a new group opens each time the running count passes
            ' SubgroupSize. For example, 7 included rows with size 3 split as 3, 3 and 1, giving
            ' _maxGroupCount 3. The count starts at 1, so even zero rows report one group.
            CurrentSize = 0 : _maxGroupCount = 1
            For _currentRow = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _isLabelVisible = CellClassifier.IsRowIncluded(_currentRow)
                    If _isLabelVisible Then
                        CurrentSize = CurrentSize + 1
                        If CurrentSize > _parameters.SubgroupSize Then
                            CurrentSize = 1
                            _maxGroupCount = _maxGroupCount + 1
                        End If
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Each grid row holds one subgroup. Columns 1 to SubgroupSize hold response values, column
    ''' SubgroupSize+1 holds the LabelVar value and column SubgroupSize+2 holds the PointLabelVar
    ''' value. Slots left unused are filled with -1.7E+308.
    ''' </summary>
    Private Sub BuildSubgroups()
        'This should work like the above except that the variable data is also read and
        ' processed in the same way.

        Dim CurRow, Krow As Integer
        Dim CurLabel, CurentLabel As Object
        Dim rResp, rLevel, rMLabel, rPLabel As Values.ValueType

        'Dimension QCXRows() Array to allow breaking the data into rows.
        If _parameters.LabelVar > 0 Then
            ' Row and column 0 of the grid are never written; indexing starts at 1.
            ReDim _cellGrid(_maxGroupCount, _parameters.SubgroupSize + 1 + 1)
            rMLabel.VarNo = _parameters.LabelVar : rMLabel.InternalType = ZENDEZO.Enums._InternalType.Text
        End If
        If _parameters.PointLabelVar > 0 Then
            ' When both label variables are set, this ReDim replaces the one above. Nothing is
            ' lost, because the grid is still empty at this point.
            ReDim _cellGrid(_maxGroupCount, _parameters.SubgroupSize + 2 + 1)
            rPLabel.VarNo = _parameters.PointLabelVar : rPLabel.InternalType = ZENDEZO.Enums._InternalType.Text
        End If
        If _parameters.LabelVar <= 0 And _parameters.PointLabelVar <= 0 Then
            ReDim _cellGrid(_maxGroupCount, _parameters.SubgroupSize + 1) 'Allocate worksheet matrix.
        End If

        rResp.VarNo = _parameters.RespVar : rResp.InternalType = ZENDEZO.Enums._InternalType.Numeric
        rLevel.VarNo = _parameters.SubgroupVar : rLevel.InternalType = ZENDEZO.Enums._InternalType.Text
        _isFirstValue = True
        ' The segment bounds have to be copied into the hold arrays and cleared before the first
        ' UpdateSegmentRanges call, which reads the holds and rebuilds the bounds.
        ResetSegmentHolds()
        _matrixRowCount = 0

        If _parameters.SubgroupType = 0 Then
            For _currentRow = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _isLabelVisible = CellClassifier.IsRowIncluded(_currentRow)
                    If _isLabelVisible Then
                        If _isFirstValue = True Then
                            rLevel.Row = _currentRow : rResp.Row = _currentRow
                            CurLabel = ProcDataHelpers.GetSheetValue(rLevel) : CurentLabel = ProcDataHelpers.GetSheetValue(rLevel)
                            ' A blank leading label does not start the grid, so the first
                            ' non-blank label puts its response in row 1, column 1.
                            If CurLabel <> "" Then
                                _isFirstValue = False : CurRow = 1 : Krow = 1
                                _cellGrid(CurRow, Krow) = ProcDataHelpers.GetSheetValue(rResp) ' ** Save the first data level number.
                                UpdateSegmentRanges(CurRow)
                                If _parameters.LabelVar > 0 Then
                                    rMLabel.Row = _currentRow
                                    _cellGrid(CurRow, _parameters.SubgroupSize + 1) =
                                ProcDataHelpers.GetSheetValue(rMLabel) 'Also save label.
                                End If
                                If _parameters.PointLabelVar > 0 Then
                                    rPLabel.Row = _currentRow
                                    _cellGrid(CurRow, _parameters.SubgroupSize + 2) =
                                ProcDataHelpers.GetSheetValue(rPLabel) 'Also save label.
                                End If
                            End If
                        Else
                            rLevel.Row = _currentRow : rResp.Row = _currentRow
                            CurLabel = ProcDataHelpers.GetSheetValue(rLevel) 'get subgroup label
                            If CurLabel <> "" Then
                                If CurLabel = CurentLabel Then 'still adding to current row.
                                    Krow = Krow + 1
                                    _cellGrid(CurRow, Krow) = ProcDataHelpers.GetSheetValue(rResp) 'Save the response variable value
                                    UpdateSegmentRanges(CurRow)
                                Else
                                    ' A label change closes the current row. Its unused columns
                                    ' are padded with -1.7E+308 before the next row starts. For
                                    ' example, with size 3 and labels A A B, row 1 becomes (a1,
                                    ' a2, -1.7E+308) and b1 goes to row 2, column 1.
                                    If Krow < _parameters.SubgroupSize Then
                                        For Krow = Krow + 1 To _parameters.SubgroupSize
                                            _cellGrid(CurRow, Krow) = -1.7E+308
                                        Next
                                        Krow = 1 : CurRow = CurRow + 1
                                        _cellGrid(CurRow, Krow) = ProcDataHelpers.GetSheetValue(rResp)
                                        UpdateSegmentRanges(CurRow)
                                    Else
                                        Krow = 1 : CurRow = CurRow + 1
                                        _cellGrid(CurRow, Krow) = ProcDataHelpers.GetSheetValue(rResp) ' then save first variable data value
                                        UpdateSegmentRanges(CurRow)
                                    End If
                                    ' Each subgroup's labels come from its first source row. Later
                                    ' rows in the same subgroup do not overwrite them.
                                    If _parameters.LabelVar > 0 Then
                                        rMLabel.Row = _currentRow
                                        _cellGrid(CurRow, _parameters.SubgroupSize + 1) =
                                    ProcDataHelpers.GetSheetValue(rMLabel) 'Also save label
                                    End If
                                    If _parameters.PointLabelVar > 0 Then
                                        rPLabel.Row = _currentRow
                                        _cellGrid(CurRow, _parameters.SubgroupSize + 2) =
                                    ProcDataHelpers.GetSheetValue(rPLabel) 'Also save label
                                    End If
                                End If
                                CurentLabel = CurLabel
                            Else
                                ' A row with a blank label adds no data, but it still counts
                                ' toward the segment that contains it, at the current grid row.
                                UpdateSegmentRanges(CurRow)
                            End If
                        End If
                    End If
                Else
                    ' A row that fails the filter is also mapped to the current grid row. Before
                    ' any data is stored, CurRow is 0, and UpdateSegmentRanges then leaves every
                    ' bound unchanged.
                    UpdateSegmentRanges(CurRow)
                End If
            Next
            ' The last subgroup never meets a label change, so its padding happens here.
            If Krow < _parameters.SubgroupSize Then
                For Krow = Krow + 1 To _parameters.SubgroupSize
                    _cellGrid(CurRow, Krow) = -1.7E+308 'assume nothing present
                Next
            End If
        Else
            ' Krow starts at 0 so that the first included row is raised to column 1 and its labels
            ' are saved into row 1.
            CurRow = 1 : Krow = 0 'CurRow is the row number
            For _currentRow = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _isLabelVisible = CellClassifier.IsRowIncluded(_currentRow)
                    If _isLabelVisible Then
                        Krow = Krow + 1
                        If CurRow = 1 And Krow = 1 Then
                            If _parameters.LabelVar > 0 Then
                                rMLabel.Row = _currentRow
                                _cellGrid(CurRow, _parameters.SubgroupSize + 1) =
                            ProcDataHelpers.GetSheetValue(rMLabel) 'Save label
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                rPLabel.Row = _currentRow
                                _cellGrid(CurRow, _parameters.SubgroupSize + 2) =
                            ProcDataHelpers.GetSheetValue(rPLabel) 'Save label
                            End If
                        End If
                        ' With size 3, the fourth included row pushes Krow to 4. That moves it to
                        ' row 2, column 1 and saves its labels as that row's labels.
                        If Krow > _parameters.SubgroupSize Then 'Subgroup size is full then saves label
                            CurRow = CurRow + 1 : Krow = 1
                            If _parameters.LabelVar > 0 Then
                                rMLabel.Row = _currentRow
                                _cellGrid(CurRow, _parameters.SubgroupSize + 1) =
                            ProcDataHelpers.GetSheetValue(rMLabel) 'Save label
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                rPLabel.Row = _currentRow
                                _cellGrid(CurRow, _parameters.SubgroupSize + 2) =
                             ProcDataHelpers.GetSheetValue(rPLabel) 'Save label
                            End If
                        End If
                        rResp.Row = _currentRow
                        _cellGrid(CurRow, Krow) = ProcDataHelpers.GetSheetValue(rResp) 'Save data
                        UpdateSegmentRanges(CurRow)
                    End If
                Else
                    UpdateSegmentRanges(CurRow)
                End If
            Next
            ' Pads the final partial row. Each padded slot also calls UpdateSegmentRanges with the
            ' last grid row.
            If Krow < _parameters.SubgroupSize Then
                For Krow = Krow + 1 To _parameters.SubgroupSize
                    _cellGrid(CurRow, Krow) = -1.7E+308 'assume nothing present
                    UpdateSegmentRanges(CurRow)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves each segment's source-row bounds into the hold arrays, then clears the live bounds to
    ''' zero. Index 0 is sized but never used, because the loops start at 1.
    ''' </summary>
    Private Sub ResetSegmentHolds()
        Dim I As Integer

        ' ReDim without Preserve discards the previous hold arrays, so the holds always reflect
        ' the bounds as they stand at this call.
        ReDim _parameters.CalcRows.rFirstHold(_parameters.CalcRows.NumSegments),
              _parameters.CalcRows.RLastHold(_parameters.CalcRows.NumSegments)
        For I = 1 To _parameters.CalcRows.NumSegments
            _parameters.CalcRows.rFirstHold(I) = _parameters.CalcRows.rFirst(I)
            _parameters.CalcRows.RLastHold(I) = _parameters.CalcRows.RLast(I)
        Next

        ReDim _parameters.ChartRows.rFirstHold(_parameters.ChartRows.NumSegments),
              _parameters.ChartRows.RLastHold(_parameters.ChartRows.NumSegments)
        For I = 1 To _parameters.ChartRows.NumSegments
            _parameters.ChartRows.rFirstHold(I) = _parameters.ChartRows.rFirst(I)
            _parameters.ChartRows.RLastHold(I) = _parameters.ChartRows.RLast(I)
        Next

        ' The copy above has to come first, because these ReDims wipe the source bounds. The zeros
        ' they leave act as the "not yet set" mark that UpdateSegmentRanges checks.
        ReDim _parameters.CalcRows.rFirst(_parameters.CalcRows.NumSegments) 'This symtab value can be reused
        ReDim _parameters.CalcRows.RLast(_parameters.CalcRows.NumSegments) 'This symtab value can be reused
        ReDim _parameters.ChartRows.rFirst(_parameters.ChartRows.NumSegments) 'This symtab value can be reused
        ReDim _parameters.ChartRows.RLast(_parameters.ChartRows.NumSegments) 'This symtab value can be reused

    End Sub

    ''' <summary>
    ''' Uses the shared _currentRow, a source row number, to find which held segments contain it. It
    ''' then widens those segments' live bounds to include the grid row CurRow, so every segment
    ''' ends up expressed in grid rows.
    ''' </summary>
    Private Sub UpdateSegmentRanges(CurRow As Integer)
        Dim I As Integer
        'This routine allows Groups to run in different fashion than 1 to NumOfCols

        For I = 1 To _parameters.CalcRows.NumSegments
            ' Example: a segment that held source rows 10 to 20, whose rows land in grid rows 4 to
            ' 6, ends with rFirst 4 and RLast 6. This works because grid rows start at 1, so 0 can
            ' safely mean unset.
            If _currentRow >= _parameters.CalcRows.rFirstHold(I) And _currentRow <= _parameters.CalcRows.RLastHold(I) Then
                If _parameters.CalcRows.rFirst(I) = 0 Then
                    _parameters.CalcRows.rFirst(I) = CurRow
                End If
                If CurRow > _parameters.CalcRows.RLast(I) Then
                    _parameters.CalcRows.RLast(I) = CurRow
                End If
            End If
        Next

        ' ChartRows segments are remapped in the same way as CalcRows, independently, so the two
        ' sets of segments may differ.
        For I = 1 To _parameters.ChartRows.NumSegments
            If _currentRow >= _parameters.ChartRows.rFirstHold(I) And _currentRow <= _parameters.ChartRows.RLastHold(I) Then
                If _parameters.ChartRows.rFirst(I) = 0 Then
                    _parameters.ChartRows.rFirst(I) = CurRow
                End If
                If CurRow > _parameters.ChartRows.RLast(I) Then
                    _parameters.ChartRows.RLast(I) = CurRow
                End If
            End If
        Next


    End Sub


End Class
End Namespace
