' Groups the included data rows into subgroups for a chart table, either as runs of consecutive
' equal values of a subgroup variable or as a fixed number of observations each.
' CalculateSubgroups must run first: it stores the subgroup count in _qcSampleSize and, for
' run-based grouping, the longest run in SubgroupSize, and BuildSubgroupTable uses both to size
' _cellGrid before filling it with response values and optional label columns. While filling,
' BuildSubgroupTable calls SaveSegmentHolds and then TrackRowSegment to turn the CalcRows and
' ChartRows ranges from row numbers into subgroup numbers. All of them share the loop counter
' _modelTermCount, which TrackRowSegment reads as the current row.
Namespace Reporting
Partial Friend NotInheritable Class ChartLayoutState
    ''' <summary>
    ''' Counts over the same rows that BuildSubgroupTable later reads, using the same
    ''' FilterEvaluator and IsRowIncluded tests, so its count and size match the indices the fill
    ''' pass writes. A subgroup is a run of consecutive non-blank equal values, so a value that
    ''' comes back later starts a new subgroup: values A, A, B, B, B, A give three subgroups and a
    ''' SubgroupSize of 3.
    ''' </summary>
    Private Sub CalculateSubgroups()
        'Count Number of Segments
        Dim ValueType2 As New Values.ValueType
        ValueType2.VarNo = _xbarParams.SubgroupVar
        ValueType2.InternalType = ZENDEZO.Enums._InternalType.Text
        Dim Count As Int32
        Dim MaxCount As Int32
        Dim Val2 As Object
        Dim Holdval2 As Object
        ' _firstRow2 stays True until a non-blank subgroup value is read, so each leading blank
        ' row goes through the first-row branch again and resets Count, MaxCount and _qcSampleSize
        ' instead of being counted.
        _firstRow2 = True
        If _xbarParams.SubgroupType = 0 Then
            'Col or Row var gives Subgroup Size
            _xbarParams.SubgroupSize = 0
            For _modelTermCount = _xbarParams.First To _xbarParams.Last
                If FilterEvaluator.CanShowRow(_modelTermCount, True) Then
                    _includeRow = IsRowIncluded(_modelTermCount)
                    If _includeRow Then
                        If _firstRow2 Then
                            Count = 1
                            MaxCount = 1
                            ValueType2.Row = _modelTermCount
                            Val2 = ProcDataHelpers.GetSheetValue(ValueType2)
                            Holdval2 = ProcDataHelpers.GetSheetValue(ValueType2)
                            If Val2 <> "" Then
                                _firstRow2 = False
                            End If
                            _qcSampleSize = 1
                        Else
                            ValueType2.Row = _modelTermCount
                            Val2 = ProcDataHelpers.GetSheetValue(ValueType2)
                            If Val2 <> "" Then
                                ' Blank values are skipped and Holdval2 keeps the last non-blank
                                ' value, so A, blank, A counts as one run of 2.
                                If Val2 = Holdval2 Then
                                    Count = Count + 1
                                    If Count > MaxCount Then
                                        MaxCount = Count
                                    End If
                                Else
                                    Count = 1
                                    ' A different value starts a new run at Count 1, and
                                    ' _qcSampleSize counts the runs.
                                    _qcSampleSize = _qcSampleSize + 1
                                End If
                                Holdval2 = Val2
                            End If
                        End If
                    End If
                End If
            Next
            _xbarParams.SubgroupSize = MaxCount
        Else
            'SubgroupType 1 = Number of Observations per Segment
            Count = 0
            _qcSampleSize = 1
            For _modelTermCount = _xbarParams.First To _xbarParams.Last
                If FilterEvaluator.CanShowRow(_modelTermCount, True) Then
                    _includeRow = IsRowIncluded(_modelTermCount)
                    If _includeRow Then
                        Count = Count + 1
                        If Count > _xbarParams.SubgroupSize Then
                            Count = 1
                            _qcSampleSize = _qcSampleSize + 1
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills _cellGrid with one row per subgroup and one column per observation, counting both from
    ''' 1 so row and column 0 stay unused. Seg and Count go straight in as indices, so this pass
    ''' must see the same rows as CalculateSubgroups; more subgroups or a longer run than counted
    ''' there would write outside the array.
    ''' </summary>
    Private Sub BuildSubgroupTable()
        'Read data into array
        Dim ValueType2 As Values.ValueType
        Dim ValueType3 As New Values.ValueType
        Dim ValueType4 As New Values.ValueType

        If _xbarParams.LabelVar > 0 Then
            _cellGrid = New Object(_qcSampleSize, _xbarParams.SubgroupSize + 1) {}
            ValueType4.VarNo = _xbarParams.LabelVar
            ValueType4.InternalType = ZENDEZO.Enums._InternalType.Text
        End If

        ' When both label variables are set, this allocation replaces the one above, and its
        ' bounds still include column SubgroupSize + 1, so both label columns fit; doing this
        ' check after the LabelVar one is what keeps the larger array.
        If _xbarParams.PointLabelVar > 0 Then
            _cellGrid = New Object(_qcSampleSize, _xbarParams.SubgroupSize + 2) {}
            ValueType3.VarNo = _xbarParams.PointLabelVar
            ValueType3.InternalType = ZENDEZO.Enums._InternalType.Text
        End If

        If _xbarParams.LabelVar <= 0 And _xbarParams.PointLabelVar <= 0 Then
            _cellGrid = New Object(_qcSampleSize, _xbarParams.SubgroupSize) {}
        End If

        ValueType2.VarNo = _xbarParams.RespVar
        ValueType2.InternalType = ZENDEZO.Enums._InternalType.Numeric
        Dim ValueType5 As New Values.ValueType
        ValueType5.VarNo = _xbarParams.SubgroupVar
        ValueType5.InternalType = ZENDEZO.Enums._InternalType.Text
        Dim Val4 As Object
        _firstRow2 = True

        ' Has to run before any TrackRowSegment call, because it moves the row-based ranges into
        ' the hold arrays and clears rFirst and RLast so they can be rebuilt.
        Call SaveSegmentHolds()

        _headerLineCount = 0
        Dim Seg As Int32 = 0
        Dim Count As Int32
        Dim Hold5 As Object
        If (_xbarParams.SubgroupType = 0) Then
            'Col or Row var gives Subgroup Size
            For _modelTermCount = _xbarParams.First To _xbarParams.Last
                If FilterEvaluator.CanShowRow(_modelTermCount, True) Then
                    _includeRow = IsRowIncluded(_modelTermCount)
                    If _includeRow Then
                        ' Seg stays 0 until the first non-blank subgroup value, so TrackRowSegment
                        ' calls for earlier rows leave every range as it was.
                        If _firstRow2 Then
                            'first obs
                            ValueType5.Row = _modelTermCount
                            ValueType2.Row = _modelTermCount
                            Val4 = ProcDataHelpers.GetSheetValue(ValueType5)
                            Hold5 = ProcDataHelpers.GetSheetValue(ValueType5)
                            If Val4 <> "" Then
                                _firstRow2 = False
                                Seg = 1
                                Count = 1
                                ' The first observation goes in column 1 of subgroup 1; label
                                ' columns always take their value from the row that starts a
                                ' subgroup.
                                _cellGrid(Seg, Count) = ProcDataHelpers.GetSheetValue(ValueType2)
                                Call TrackRowSegment(Seg)
                                If _xbarParams.LabelVar > 0 Then
                                    ValueType4.Row = _modelTermCount
                                    _cellGrid(Seg, _xbarParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(ValueType4)
                                End If
                                If _xbarParams.PointLabelVar > 0 Then
                                    ValueType3.Row = _modelTermCount
                                    _cellGrid(Seg, _xbarParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(ValueType3)
                                End If
                            End If
                        Else
                            ValueType5.Row = _modelTermCount
                            ValueType2.Row = _modelTermCount
                            Val4 = ProcDataHelpers.GetSheetValue(ValueType5)
                            If Val4 <> "" Then
                                ' Hold5 keeps the last non-blank value, so blank rows between
                                ' equal values do not split a subgroup.
                                If Val4 = Hold5 Then
                                    'Entering obs
                                    Count = Count + 1
                                    _cellGrid(Seg, Count) = ProcDataHelpers.GetSheetValue(ValueType2)
                                    Call TrackRowSegment(Seg)
                                Else
                                    'New Segment
                                    If Count < _xbarParams.SubgroupSize Then
                                        'fill out with -1.7E+308
                                        For u As Int32 = Count + 1 To _xbarParams.SubgroupSize
                                            ' With SubgroupSize 4 and a run of 2, columns 3 and 4
                                            ' of that subgroup get this value; padding only
                                            ' happens when a different value follows, so it
                                            ' reaches every subgroup but the final one.
                                            _cellGrid(Seg, u) = -1.7E+308
                                        Next
                                        Count = 1
                                        ' Both paths advance to the next subgroup the same way;
                                        ' they differ only in the padding above.
                                        Seg = Seg + 1
                                        _cellGrid(Seg, Count) = ProcDataHelpers.GetSheetValue(ValueType2)

                                        Call TrackRowSegment(Seg)
                                    Else
                                        'go on to next segment
                                        Count = 1
                                        Seg = Seg + 1
                                        _cellGrid(Seg, Count) = ProcDataHelpers.GetSheetValue(ValueType2)
                                        Call TrackRowSegment(Seg)
                                    End If
                                    If _xbarParams.LabelVar > 0 Then
                                        ValueType4.Row = _modelTermCount
                                        _cellGrid(Seg, _xbarParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(ValueType4)
                                    End If
                                    If _xbarParams.PointLabelVar > 0 Then
                                        ValueType3.Row = _modelTermCount
                                        _cellGrid(Seg, _xbarParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(ValueType3)
                                    End If
                                End If
                                Hold5 = Val4
                            Else
                                ' A blank subgroup value still reports the current Seg, so ranges
                                ' that cover that row map to the subgroup in progress.
                                Call TrackRowSegment(Seg)
                            End If
                        End If

                    End If
                Else
                    ' Rows hidden by FilterEvaluator report the current Seg too, while rows that
                    ' pass it but fail IsRowIncluded make no call.
                    Call TrackRowSegment(Seg)
                End If
            Next
        Else
            'SubgroupType 1 = Number of Observations per Segment
            Seg = 1
            Count = 0
            For _modelTermCount = _xbarParams.First To _xbarParams.Last
                If FilterEvaluator.CanShowRow(_modelTermCount, True) Then
                    _includeRow = IsRowIncluded(_modelTermCount)
                    If _includeRow Then
                        Count = Count + 1
                        ' Labels come from the first included row for subgroup 1 and, below, from
                        ' the row that opens each later subgroup.
                        If Seg = 1 And Count = 1 Then
                            If _xbarParams.LabelVar > 0 Then
                                ValueType4.Row = _modelTermCount
                                _cellGrid(Seg, _xbarParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(ValueType4)
                            End If
                            If _xbarParams.PointLabelVar > 0 Then
                                ValueType3.Row = _modelTermCount
                                _cellGrid(Seg, _xbarParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(ValueType3)
                            End If
                        End If
                        ' With SubgroupSize 5 the sixth included row makes Count 6, so Seg becomes
                        ' 2 and Count restarts at 1 before the value is stored.
                        If Count > _xbarParams.SubgroupSize Then
                            Seg = Seg + 1
                            Count = 1
                            If _xbarParams.LabelVar > 0 Then
                                ValueType4.Row = _modelTermCount
                                _cellGrid(Seg, _xbarParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(ValueType4)
                            End If
                            If _xbarParams.PointLabelVar > 0 Then
                                ValueType3.Row = _modelTermCount
                                _cellGrid(Seg, _xbarParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(ValueType3)
                            End If
                        End If
                        ValueType2.Row = _modelTermCount
                        _cellGrid(Seg, Count) = ProcDataHelpers.GetSheetValue(ValueType2)

                        Call TrackRowSegment(Seg)
                    End If
                Else
                    Call TrackRowSegment(Seg)
                End If
            Next
            ' Count now holds the size of the final subgroup; with SubgroupSize 5 and 12 rows, Seg
            ' is 3 and Count 2, so columns 3 to 5 get padded.
            If Count < _xbarParams.SubgroupSize Then
                'fill out with -1.7E+308
                For u As Int32 = Count + 1 To _xbarParams.SubgroupSize
                    _cellGrid(Seg, u) = -1.7E+308
                    ' After the For loop ends, _modelTermCount is one past Last, so these calls
                    ' only affect ranges whose held bounds contain that row.
                    Call TrackRowSegment(Seg)
                Next

            End If
        End If


    End Sub
    ''' <summary>
    ''' Copies rFirst and RLast of CalcRows and ChartRows into the hold arrays, then re-creates
    ''' rFirst and RLast with the same bounds. ReDim without Preserve leaves every element 0, which
    ''' TrackRowSegment reads as no subgroup yet; the copy loops start at 1, so element 0 is not
    ''' carried over.
    ''' </summary>
    Private Sub SaveSegmentHolds()
        ReDim _xbarParams.CalcRows.rFirstHold(_xbarParams.CalcRows.NumSegments)
        ReDim _xbarParams.CalcRows.RLastHold(_xbarParams.CalcRows.NumSegments)
        Dim Seg As Int32
        For Seg = 1 To _xbarParams.CalcRows.NumSegments
            _xbarParams.CalcRows.rFirstHold(Seg) = _xbarParams.CalcRows.rFirst(Seg)
            _xbarParams.CalcRows.RLastHold(Seg) = _xbarParams.CalcRows.RLast(Seg)
        Next
        ReDim _xbarParams.ChartRows.rFirstHold(_xbarParams.ChartRows.NumSegments)
        ReDim _xbarParams.ChartRows.RLastHold(_xbarParams.ChartRows.NumSegments)

        For Seg = 1 To _xbarParams.ChartRows.NumSegments
            _xbarParams.ChartRows.rFirstHold(Seg) = _xbarParams.ChartRows.rFirst(Seg)
            _xbarParams.ChartRows.RLastHold(Seg) = _xbarParams.ChartRows.RLast(Seg)
        Next
        ReDim _xbarParams.CalcRows.rFirst(_xbarParams.CalcRows.NumSegments)
        ReDim _xbarParams.CalcRows.RLast(_xbarParams.CalcRows.NumSegments)
        ReDim _xbarParams.ChartRows.rFirst(_xbarParams.ChartRows.NumSegments)
        ReDim _xbarParams.ChartRows.RLast(_xbarParams.ChartRows.NumSegments)

    End Sub
    ''' <summary>
    ''' For each range whose held row bounds contain _modelTermCount, records the first subgroup
    ''' number seen in rFirst and the largest in RLast, so row ranges become subgroup ranges. A
    ''' range held as rows 10 to 20 whose rows fall in subgroups 3, 3 and 4 ends with rFirst 3 and
    ''' RLast 4. The row comes from _modelTermCount, not a parameter, so callers must set it first.
    ''' </summary>
    Private Sub TrackRowSegment(segment As Int32)
        Dim j As Int32
        For j = 1 To _xbarParams.CalcRows.NumSegments
            If _modelTermCount >= _xbarParams.CalcRows.rFirstHold(j) And _xbarParams.CalcRows.RLastHold(j) >= _modelTermCount Then
                ' Zero marks an unset start after SaveSegmentHolds, so a call with segment 0
                ' leaves it 0 and the first real subgroup still claims it.
                If _xbarParams.CalcRows.rFirst(j) = 0 Then
                    'First time a point added
                    _xbarParams.CalcRows.rFirst(j) = segment
                End If
                If segment > _xbarParams.CalcRows.RLast(j) Then
                    'If the segment is after the current last one, update it.
                    _xbarParams.CalcRows.RLast(j) = segment
                End If
            End If
        Next

        ' ChartRows follows the same rule as CalcRows, using its own hold arrays.
        For j = 1 To _xbarParams.ChartRows.NumSegments
            If _modelTermCount >= _xbarParams.ChartRows.rFirstHold(j) And _xbarParams.ChartRows.RLastHold(j) >= _modelTermCount Then
                If _xbarParams.ChartRows.rFirst(j) = 0 Then
                    'First time a point added
                    _xbarParams.ChartRows.rFirst(j) = segment
                End If
                If segment > _xbarParams.ChartRows.RLast(j) Then
                    'If the segment is after the current last one, update it.
                    _xbarParams.ChartRows.RLast(j) = segment
                End If
            End If
        Next
    End Sub

End Class
End Namespace
