' Turns the included sheet rows into a two-dimensional table of response values for an Xbar-style
' chart, with one table row per subgroup, and re-expresses the calc and chart row segments in
' table row numbers. CalculateSubgroupSizes applies the same row filter first: it counts subgroups
' into _maxGroups and, when subgroups come from a column, sets the subgroup size.
' BuildSubgroupTable then sizes _cellValues from those values and fills it. The field _bandCount
' is the loop variable of both passes, and UpdateSegmentRanges reads it to learn the current sheet
' row. ResetSegmentRows has to run before any UpdateSegmentRanges call, because it saves the old
' sheet-row ranges into the Hold arrays and clears the live ones.
Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter
#Region " QC Xbar parm type Def "

    ''' <summary>
    ''' Counts subgroups among the rows from First to Last that pass both CanShowRow and
    ''' IsRowIncluded; the table built later is sized from these results, so both passes must see
    ''' the same rows.
    ''' </summary>
    Private Sub CalculateSubgroupSizes()
        Dim SubGroupLevel2 As Object
        Dim SubGroupSizeCalc As Integer
        Dim SubGroupVal2 As Object
        Dim SubGroupValType As New Values.ValueType
        Dim NumRowsInSubGroup As Integer


        SubGroupValType.VarNo = _parameters.SubgroupVar
        SubGroupValType.InternalType = ZENDEZO.Enums._InternalType.Text

        _firstValue = True

        ' When subgroups are taken from a column, each run of consecutive equal non-empty values
        ' is one subgroup, and the longest run becomes SubgroupSize; for example, values A, A, B,
        ' B, B give _maxGroups 2 and SubgroupSize 3.
        If _parameters.SubgroupType = 0 Then '****** COLUMN == 0 ******
            _parameters.SubgroupSize = 0
            For _bandCount = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_bandCount, True) Then
                    _isDirty = IsRowIncluded(_bandCount)
                    If _isDirty = True Then
                        ' Until a non-empty value is found, each included row restarts the counts
                        ' at one group of one row, so leading empty values are ignored.
                        If _firstValue = True Then
                            NumRowsInSubGroup = 1
                            SubGroupSizeCalc = 1
                            SubGroupValType.Row = _bandCount
                            SubGroupVal2 = ProcDataHelpers.GetSheetValue(SubGroupValType)
                            SubGroupLevel2 = ProcDataHelpers.GetSheetValue(SubGroupValType)
                            If SubGroupVal2 <> "" Then _firstValue = False
                            _maxGroups = 1
                        Else
                            SubGroupValType.Row = _bandCount
                            SubGroupVal2 = ProcDataHelpers.GetSheetValue(SubGroupValType)
                            ' Empty values are skipped without ending the run, because
                            ' SubGroupLevel2 is only updated from non-empty values; A, empty, A
                            ' still counts as one group of two.
                            If SubGroupVal2 <> "" Then
                                If SubGroupVal2 = SubGroupLevel2 Then
                                    NumRowsInSubGroup += 1
                                    If NumRowsInSubGroup > SubGroupSizeCalc Then
                                        SubGroupSizeCalc = NumRowsInSubGroup
                                    End If
                                Else
                                    NumRowsInSubGroup = 1
                                    _maxGroups = _maxGroups + 1
                                End If
                                SubGroupLevel2 = SubGroupVal2
                            End If
                        End If
                    End If
                End If
            Next _bandCount
            ' If no included row is found, SubgroupSizeCalc keeps its default of 0.
            _parameters.SubgroupSize = SubGroupSizeCalc
        Else '****** ROWS 
            ' In row mode the size is fixed, and included rows are dealt out in chunks of
            ' SubgroupSize: seven rows with size 3 give groups of 3, 3 and 1, so _maxGroups is 3.
            ' _maxGroups starts at 1 even when no row is included.
            NumRowsInSubGroup = 0
            _maxGroups = 1
            For _bandCount = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_bandCount, True) Then
                    _isDirty = IsRowIncluded(_bandCount)
                    If _isDirty = True Then
                        NumRowsInSubGroup = NumRowsInSubGroup + 1
                        If NumRowsInSubGroup > _parameters.SubgroupSize Then
                            NumRowsInSubGroup = 1
                            _maxGroups = _maxGroups + 1
                        End If
                    End If
                End If
            Next _bandCount
        End If

    End Sub
    ''' <summary>
    ''' Fills _cellValues(group, position) with the numeric response values, using the same grouping
    ''' rules as CalculateSubgroupSizes; index 0 in both dimensions stays unused because rows and
    ''' columns are counted from 1.
    ''' </summary>
    Private Sub BuildSubgroupTable()
        Dim SubGroupVal2 As Object
        Dim lvl1 As New Values.ValueType
        Dim RowCount As Integer
        Dim ColCount As Integer
        Dim ColLoop As Integer
        Dim lvl3 As New Values.ValueType
        Dim PointLabelVal As New Values.ValueType
        Dim SubGroupLevel2 As Object
        Dim SubGroupValType As New Values.ValueType


        ' Column SubgroupSize + 1 holds the label variable and SubgroupSize + 2 holds the point
        ' label. When both are set, the second ReDim replaces the first, and its extra column also
        ' covers the label.
        If _parameters.LabelVar > 0 Then
            ReDim _cellValues(_maxGroups, _parameters.SubgroupSize + 1)

            lvl3.VarNo = _parameters.LabelVar
            lvl3.InternalType = ZENDEZO.Enums._InternalType.Text
        End If
        If _parameters.PointLabelVar > 0 Then
            ReDim _cellValues(_maxGroups, _parameters.SubgroupSize + 2)

            PointLabelVal.VarNo = _parameters.PointLabelVar
            PointLabelVal.InternalType = ZENDEZO.Enums._InternalType.Text
        End If
        If _parameters.LabelVar <= 0 And _parameters.PointLabelVar <= 0 Then
            ReDim _cellValues(_maxGroups, _parameters.SubgroupSize)
        End If
        lvl1.VarNo = _parameters.RespVar
        lvl1.InternalType = ZENDEZO.Enums._InternalType.Numeric

        SubGroupValType.VarNo = _parameters.SubgroupVar
        SubGroupValType.InternalType = ZENDEZO.Enums._InternalType.Text
        _firstValue = True
        ' Saves the existing segment ranges and clears the live ones so UpdateSegmentRanges can
        ' rebuild them in table row numbers.
        ResetSegmentRows()
        _dataRowCount = 0

        If _parameters.SubgroupType = 0 Then '****** COLUMN == 0 ******
            For _bandCount = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_bandCount, True) Then
                    _isDirty = IsRowIncluded(_bandCount)
                    If _isDirty = True Then
                        ' Leading rows whose subgroup value is empty neither start a table row nor
                        ' update segment ranges.
                        If _firstValue = True Then
                            SubGroupValType.Row = _bandCount
                            lvl1.Row = _bandCount
                            SubGroupVal2 = ProcDataHelpers.GetSheetValue(SubGroupValType)
                            SubGroupLevel2 = ProcDataHelpers.GetSheetValue(SubGroupValType)
                            If SubGroupVal2 <> "" Then
                                _firstValue = False
                                RowCount = 1
                                ColCount = 1
                                _cellValues(RowCount, ColCount) = ProcDataHelpers.GetSheetValue(lvl1)
                                UpdateSegmentRanges(RowCount)
                                If _parameters.LabelVar > 0 Then
                                    lvl3.Row = _bandCount
                                    _cellValues(RowCount, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(lvl3)
                                End If
                                If _parameters.PointLabelVar > 0 Then
                                    PointLabelVal.Row = _bandCount
                                    _cellValues(RowCount, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabelVal)
                                End If
                            End If
                        Else
                            SubGroupValType.Row = _bandCount
                            lvl1.Row = _bandCount
                            SubGroupVal2 = ProcDataHelpers.GetSheetValue(SubGroupValType)

                            If SubGroupVal2 <> "" Then
                                ' A matching value extends the current table row by one column,
                                ' and a new value starts the next table row.
                                If SubGroupVal2 = SubGroupLevel2 Then
                                    ColCount = ColCount + 1
                                    _cellValues(RowCount, ColCount) = ProcDataHelpers.GetSheetValue(lvl1)
                                    UpdateSegmentRanges(RowCount)
                                Else
                                    ' Positions that a short subgroup did not fill get the padding
                                    ' value -1.7E+308 before the next row starts; this padding
                                    ' happens only when a new subgroup value begins.
                                    If ColCount < _parameters.SubgroupSize Then
                                        For ColLoop = ColCount + 1 To _parameters.SubgroupSize
                                            _cellValues(RowCount, ColLoop) = -1.7E+308
                                        Next
                                        ColCount = 1
                                        RowCount = RowCount + 1
                                        _cellValues(RowCount, ColCount) = ProcDataHelpers.GetSheetValue(lvl1)
                                        UpdateSegmentRanges(RowCount)
                                    Else
                                        ColCount = 1
                                        RowCount = RowCount + 1
                                        _cellValues(RowCount, ColCount) = ProcDataHelpers.GetSheetValue(lvl1)
                                        UpdateSegmentRanges(RowCount)
                                    End If
                                    ' Labels are read only when a new subgroup begins, so each
                                    ' table row carries the labels of its first sheet row.
                                    If _parameters.LabelVar > 0 Then
                                        lvl3.Row = _bandCount
                                        _cellValues(RowCount, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(lvl3)
                                    End If
                                    If _parameters.PointLabelVar > 0 Then
                                        PointLabelVal.Row = _bandCount
                                        _cellValues(RowCount, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabelVal)
                                    End If
                                End If
                                SubGroupLevel2 = SubGroupVal2
                            Else
                                ' An included row with an empty subgroup value adds no cell, but
                                ' it is still mapped to the current table row, so segments that
                                ' contain it keep their bounds.
                                UpdateSegmentRanges(RowCount) ' this bypasses 0 length subgroups not included 
                            End If
                        End If
                    End If
                Else
                    ' Rows hidden by the filter are also mapped to the current table row. Before
                    ' the first subgroup RowCount is 0, and the call changes nothing, since 0
                    ' neither replaces an unset rFirst nor exceeds RLast.
                    UpdateSegmentRanges(RowCount)  ' this record is to be bypassed 
                End If
            Next _bandCount
        Else '*************
            ' In row mode ColCount counts positions in the current table row, and the row advances
            ' once the count would pass SubgroupSize; with size 3 the fourth included row lands at
            ' (2, 1).
            RowCount = 1
            ColCount = 0
            For _bandCount = _parameters.First To _parameters.Last
                If FilterEvaluator.CanShowRow(_bandCount, True) Then
                    _isDirty = IsRowIncluded(_bandCount)
                    If _isDirty = True Then
                        ColCount = ColCount + 1
                        ' The first included row supplies the labels of table row 1; each later
                        ' table row gets its labels when the row advances below.
                        If RowCount = 1 And ColCount = 1 Then
                            If _parameters.LabelVar > 0 Then
                                lvl3.Row = _bandCount

                                _cellValues(RowCount, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(lvl3)
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                PointLabelVal.Row = _bandCount
                                _cellValues(RowCount, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabelVal)
                            End If
                        End If
                        If ColCount > _parameters.SubgroupSize Then
                            RowCount = RowCount + 1
                            ColCount = 1
                            If _parameters.LabelVar > 0 Then
                                lvl3.Row = _bandCount

                                _cellValues(RowCount, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(lvl3)
                            End If
                            If _parameters.PointLabelVar > 0 Then
                                PointLabelVal.Row = _bandCount
                                _cellValues(RowCount, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabelVal)
                            End If
                        End If
                        lvl1.Row = _bandCount
                        _cellValues(RowCount, ColCount) = ProcDataHelpers.GetSheetValue(lvl1)
                        UpdateSegmentRanges(RowCount)
                    End If
                Else
                    UpdateSegmentRanges(RowCount)  ' this record is to be bypassed 
                End If
            Next _bandCount


            ' Pads the tail of the last table row; with seven rows and size 3, positions 2 and 3
            ' of row 3 get -1.7E+308.
            If ColCount < _parameters.SubgroupSize Then
                For ColLoop = ColCount + 1 To _parameters.SubgroupSize
                    _cellValues(RowCount, ColLoop) = -1.7E+308
                    UpdateSegmentRanges(RowCount)
                Next
            End If
        End If '*****  
    End Sub
    ''' <summary>
    ''' Keeps each segment's current first and last sheet rows in rFirstHold and RLastHold, then
    ''' reallocates rFirst and RLast so every entry starts cleared, which UpdateSegmentRanges reads
    ''' as not yet set. CalcRows and ChartRows are handled the same way.
    ''' </summary>
    Private Sub ResetSegmentRows()
        Dim I As Integer

        ' The Hold arrays are sized before copying because the copy loop writes indexes 1 to
        ' NumSegments, and index 0 is allocated but never used.
        ReDim _parameters.CalcRows.rFirstHold(_parameters.CalcRows.NumSegments)
        ReDim _parameters.CalcRows.RLastHold(_parameters.CalcRows.NumSegments)

        For I = 1 To _parameters.CalcRows.NumSegments
            _parameters.CalcRows.rFirstHold(I) = _parameters.CalcRows.rFirst(I)
            _parameters.CalcRows.RLastHold(I) = _parameters.CalcRows.RLast(I)
        Next

        ReDim _parameters.ChartRows.rFirstHold(_parameters.ChartRows.NumSegments)
        ReDim _parameters.ChartRows.RLastHold(_parameters.ChartRows.NumSegments)

        For I = 1 To _parameters.ChartRows.NumSegments
            _parameters.ChartRows.rFirstHold(I) = _parameters.ChartRows.rFirst(I)
            _parameters.ChartRows.RLastHold(I) = _parameters.ChartRows.RLast(I)
        Next

        ' Reallocation without Preserve discards the old bounds, which now live only in the Hold
        ' arrays.
        ReDim _parameters.CalcRows.rFirst(_parameters.CalcRows.NumSegments)
        ReDim _parameters.CalcRows.RLast(_parameters.CalcRows.NumSegments)

        ReDim _parameters.ChartRows.rFirst(_parameters.ChartRows.NumSegments)
        ReDim _parameters.ChartRows.RLast(_parameters.ChartRows.NumSegments)

    End Sub
    ''' <summary>
    ''' For each segment whose saved sheet-row range contains the current _bandCount, records the
    ''' first table row seen and raises the last to the highest one. For example, a segment held as
    ''' sheet rows 10 to 20, with rows 10 to 12 in table row 1 and rows 19 to 20 in table row 4,
    ''' ends up as table rows 1 to 4.
    ''' </summary>
    Private Sub UpdateSegmentRanges(RowCount As Integer)
        Dim I As Integer

        For I = 1 To _parameters.CalcRows.NumSegments
            If _bandCount >= _parameters.CalcRows.rFirstHold(I) And _bandCount <= _parameters.CalcRows.RLastHold(I) Then
                ' Zero marks an unset start, so the first mapped table row wins and later rows
                ' only move RLast.
                If _parameters.CalcRows.rFirst(I) = 0 Then
                    _parameters.CalcRows.rFirst(I) = RowCount
                End If
                If RowCount > _parameters.CalcRows.RLast(I) Then
                    _parameters.CalcRows.RLast(I) = RowCount
                End If
            End If
        Next

        ' The chart segments are remapped the same way as the calc segments above.
        For I = 1 To _parameters.ChartRows.NumSegments
            If _bandCount >= _parameters.ChartRows.rFirstHold(I) And _bandCount <= _parameters.ChartRows.RLastHold(I) Then
                If _parameters.ChartRows.rFirst(I) = 0 Then
                    _parameters.ChartRows.rFirst(I) = RowCount
                End If
                If RowCount > _parameters.ChartRows.RLast(I) Then
                    _parameters.ChartRows.RLast(I) = RowCount
                End If
            End If
        Next

    End Sub
#End Region

End Class
End Namespace
