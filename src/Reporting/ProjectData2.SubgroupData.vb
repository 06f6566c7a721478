' Arranges the response values of included rows into a grid of subgroups by position, and
' re-expresses the calc and chart row segments as subgroup numbers. ComputeSubgroupSizes must run
' first. It sets _maxRows and, when SubgroupType is 0, SubgroupSize, and BuildSubgroupData uses
' both to size _cellData. When SubgroupType is 0, a new subgroup starts whenever the subgroup
' variable's text changes between consecutive included rows; otherwise the rows are cut into
' chunks of SubgroupSize. BuildSubgroupData calls SaveSegmentHolds once and then
' RecordRowInSegments as it walks the rows, and all of them share the _currentRow field.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums

Namespace Reporting

    Partial Friend NotInheritable Class ProjectData2

        ''' <summary>
        ''' Holds one row per subgroup, with observations in columns 1 to SubgroupSize. The label
        ''' sits in column SubgroupSize+1 and the point label in SubgroupSize+2. Index 0 is never
        ''' written in either dimension.
        ''' </summary>
        Private _cellData As Object(,)


        ''' <summary>
        ''' Counts the subgroups into _maxRows without storing any data. When SubgroupType is 0 it
        ''' also sets SubgroupSize to the longest run, so BuildSubgroupData can size its array.
        ''' </summary>
        Private Sub ComputeSubgroupSizes()
            Dim J As Integer
            Dim Subg, SubgHold As Object
            Dim i As Integer
            Dim ValVarType As Values.ValueType

            ValVarType.VarNo = _parameters.SubgroupVar
            ValVarType.InternalType = _InternalType.Text
            ' The first included row with a nonblank subgroup value seeds the run counters.
            _firstRowPending = True

            ' For example, subgroup values A,A,B,B,B,A give three runs, so _maxRows is 3 and
            ' SubgroupSize is 3. If no row is included, J keeps its default of 0, so SubgroupSize
            ' becomes 0.
            If _parameters.SubgroupType = 0 Then '--- Constant Size Subgroups
                _parameters.SubgroupSize = 0
                For _currentRow = _parameters.First To _parameters.Last
                    If FilterEvaluator.CanShowRow(_currentRow, True) Then
                        _isEnabled = IsRowIncluded(_currentRow)
                        If _isEnabled Then
                            ' While the subgroup values are blank, each included row re-enters
                            ' this branch and resets the counters. So counting really begins at
                            ' the first nonblank value.
                            If _firstRowPending Then
                                i = 1
                                J = 1
                                ValVarType.Row = _currentRow
                                Subg = ProcDataHelpers.GetSheetValue(ValVarType)
                                SubgHold = ProcDataHelpers.GetSheetValue(ValVarType)
                                If Subg <> "" Then
                                    _firstRowPending = False
                                End If
                                _maxRows = 1
                            Else
                                ValVarType.Row = _currentRow
                                Subg = ProcDataHelpers.GetSheetValue(ValVarType)
                                ' Blank subgroup values are skipped and leave SubgroupHold
                                ' unchanged, so a run continues across them.
                                If Subg <> "" Then
                                    ' Only consecutive equal values share a subgroup, so a value
                                    ' that comes back after a different one starts a new subgroup.
                                    If Subg = SubgHold Then
                                        i = i + 1
                                        If i > J Then J = i
                                    Else
                                        i = 1
                                        _maxRows = _maxRows + 1
                                    End If
                                    SubgHold = Subg
                                End If
                            End If
                        End If
                    End If
                Next _currentRow
                _parameters.SubgroupSize = J
            Else
                '--- Non-Constant Size Subgroups
                J = 0
                ' Here SubgroupSize is an input. For example, size 5 with 12 included rows gives J
                ' cycling 1..5, 1..5, 1..2, so _maxRows is 3.
                _maxRows = 1
                For _currentRow = _parameters.First To _parameters.Last
                    If FilterEvaluator.CanShowRow(_currentRow, True) Then
                        _isEnabled = IsRowIncluded(_currentRow)
                        If _isEnabled Then
                            J = J + 1
                            If J > _parameters.SubgroupSize Then
                                J = 1
                                _maxRows = _maxRows + 1
                            End If
                        End If
                    End If
                Next _currentRow
            End If

        End Sub


        ''' <summary>
        ''' Fills _cellData using the same grouping rules as ComputeSubgroupSizes. That keeps i
        ''' within _maxRows and m within SubgroupSize, as long as the sheet is unchanged between the
        ''' two calls.
        ''' </summary>
        Private Sub BuildSubgroupData()
            Dim J As Integer
            Dim i, m As Integer
            Dim K As Integer
            Dim StrVal As Object
            Dim Subgval1s As Object
            Dim VarType As Values.ValueType
            Dim ValVarType As Values.ValueType
            Dim Label As Values.ValueType
            Dim PointLabel As Values.ValueType

            If _parameters.LabelVar > 0 Then
                ReDim _cellData(_maxRows, _parameters.SubgroupSize + 1)
                Label.VarNo = _parameters.LabelVar 'The variable number in the real world
                Label.InternalType = _InternalType.Text
            End If
            ' This ReDim replaces the one above, so the wider array still has room for the label
            ' column when both labels are set.
            If _parameters.PointLabelVar > 0 Then
                ReDim _cellData(_maxRows, _parameters.SubgroupSize + 2)
                PointLabel.VarNo = _parameters.PointLabelVar
                PointLabel.InternalType = _InternalType.Text
            End If
            If (_parameters.LabelVar <= 0) And (_parameters.PointLabelVar <= 0) Then
                ReDim _cellData(_maxRows, _parameters.SubgroupSize)
            End If

            VarType.VarNo = _parameters.RespVar
            VarType.InternalType = _InternalType.Numeric
            ValVarType.VarNo = _parameters.SubgroupVar
            ValVarType.InternalType = _InternalType.Text
            _firstRowPending = True
            ' Segment bounds are moved into the hold arrays and cleared before the walk, so
            ' RecordRowInSegments can rebuild them in subgroup numbers.
            SaveSegmentHolds()
            _groupCount = 0
            If _parameters.SubgroupType = 0 Then '--- Constant Size Subgroups
                For _currentRow = _parameters.First To _parameters.Last
                    If FilterEvaluator.CanShowRow(_currentRow, True) Then
                        _isEnabled = IsRowIncluded(_currentRow)
                        If _isEnabled Then
                            If _firstRowPending Then
                                ValVarType.Row = _currentRow
                                VarType.Row = _currentRow
                                StrVal = ProcDataHelpers.GetSheetValue(ValVarType)
                                Subgval1s = ProcDataHelpers.GetSheetValue(ValVarType)
                                ' Rows are ignored until the first nonblank subgroup value is
                                ' found. That row becomes cell (1,1) and supplies the labels for
                                ' subgroup 1.
                                If StrVal <> "" Then
                                    _firstRowPending = False
                                    i = 1
                                    m = 1
                                    _cellData(i, m) = ProcDataHelpers.GetSheetValue(VarType)
                                    Call RecordRowInSegments(i)
                                    If _parameters.LabelVar > 0 Then
                                        Label.Row = _currentRow
                                        _cellData(i, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(Label)
                                    End If
                                    If _parameters.PointLabelVar > 0 Then
                                        PointLabel.Row = _currentRow
                                        _cellData(i, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabel)
                                    End If
                                End If
                            Else
                                ValVarType.Row = _currentRow
                                VarType.Row = _currentRow
                                StrVal = ProcDataHelpers.GetSheetValue(ValVarType)
                                If StrVal <> "" Then
                                    If StrVal = Subgval1s Then
                                        m = m + 1
                                        _cellData(i, m) = ProcDataHelpers.GetSheetValue(VarType)
                                        Call RecordRowInSegments(i)
                                    Else
                                        ' A short subgroup is padded with -1.7E+308 before the
                                        ' next one starts. For example, with size 3, values
                                        ' A,A,B,A,A,A give the rows A A pad, B pad pad, and A A A.
                                        ' The last subgroup is not padded in this branch.
                                        If m < _parameters.SubgroupSize Then
                                            For J = m + 1 To _parameters.SubgroupSize
                                                _cellData(i, J) = -1.7E+308
                                            Next J
                                            m = 1
                                            i = i + 1
                                            _cellData(i, m) = ProcDataHelpers.GetSheetValue(VarType)
                                            Call RecordRowInSegments(i)
                                        Else
                                            m = 1
                                            i = i + 1
                                            _cellData(i, m) = ProcDataHelpers.GetSheetValue(VarType)
                                            Call RecordRowInSegments(i)
                                        End If
                                        ' The labels of each subgroup come from its first row.
                                        If _parameters.LabelVar > 0 Then
                                            Label.Row = _currentRow
                                            _cellData(i, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(Label)
                                        End If
                                        If _parameters.PointLabelVar > 0 Then
                                            PointLabel.Row = _currentRow
                                            _cellData(i, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabel)
                                        End If
                                    End If
                                    Subgval1s = StrVal
                                Else
                                    ' A blank subgroup value adds no data, but the row still
                                    ' counts toward the current subgroup's segment coverage.
                                    Call RecordRowInSegments(i)
                                End If
                            End If
                        End If
                    Else
                        ' Rows hidden by the filter are credited to the current subgroup. Before
                        ' the first subgroup, i is 0, which RecordRowInSegments leaves with no
                        ' effect.
                        Call RecordRowInSegments(i)
                    End If
                Next _currentRow
            Else
                '--- Non-Constant Size Subgroups
                J = 1
                m = 0
                For _currentRow = _parameters.First To _parameters.Last
                    If FilterEvaluator.CanShowRow(_currentRow, True) Then
                        _isEnabled = IsRowIncluded(_currentRow)
                        If _isEnabled Then
                            m = m + 1
                            ' The first included row supplies the labels for subgroup 1.
                            If J = 1 And m = 1 Then
                                If _parameters.LabelVar > 0 Then
                                    Label.Row = _currentRow
                                    _cellData(J, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(Label)
                                End If
                                If _parameters.PointLabelVar > 0 Then
                                    PointLabel.Row = _currentRow
                                    _cellData(J, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabel)
                                End If
                            End If
                            ' A new subgroup starts once the current one holds SubgroupSize
                            ' values, and its labels come from the row that opens it.
                            If m > _parameters.SubgroupSize Then
                                J = J + 1
                                m = 1
                                If _parameters.LabelVar > 0 Then
                                    Label.Row = _currentRow
                                    _cellData(J, _parameters.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(Label)
                                End If
                                If _parameters.PointLabelVar > 0 Then
                                    PointLabel.Row = _currentRow
                                    _cellData(J, _parameters.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PointLabel)
                                End If
                            End If
                            VarType.Row = _currentRow
                            _cellData(J, m) = ProcDataHelpers.GetSheetValue(VarType)
                            Call RecordRowInSegments(J)
                        End If
                    Else
                        Call RecordRowInSegments(J)
                    End If
                Next _currentRow
                ' Only the final subgroup can be short here. When the loop ends, _currentRow is
                ' one past Last, so these calls only extend segments whose held range reaches
                ' beyond Last.
                If m < _parameters.SubgroupSize Then
                    For K = m + 1 To _parameters.SubgroupSize
                        _cellData(J, K) = -1.7E+308
                        Call RecordRowInSegments(J)
                    Next K
                End If
            End If

        End Sub


        ''' <summary>
        ''' Copies the current rFirst and RLast of both the calc and chart segments into the hold
        ''' arrays. It then reallocates rFirst and RLast, which leaves them zero-filled for
        ''' RecordRowInSegments.
        ''' </summary>
        Private Sub SaveSegmentHolds()
            Dim Seg As Integer
            ReDim _parameters.CalcRows.rFirstHold(_parameters.CalcRows.NumSegments)
            ReDim _parameters.CalcRows.RLastHold(_parameters.CalcRows.NumSegments)
            For Seg = 1 To _parameters.CalcRows.NumSegments
                _parameters.CalcRows.rFirstHold(Seg) = _parameters.CalcRows.rFirst(Seg)
                _parameters.CalcRows.RLastHold(Seg) = _parameters.CalcRows.RLast(Seg)
            Next Seg
            ReDim _parameters.ChartRows.rFirstHold(_parameters.ChartRows.NumSegments)
            ReDim _parameters.ChartRows.RLastHold(_parameters.ChartRows.NumSegments)
            For Seg = 1 To _parameters.ChartRows.NumSegments
                _parameters.ChartRows.rFirstHold(Seg) = _parameters.ChartRows.rFirst(Seg)
                _parameters.ChartRows.RLastHold(Seg) = _parameters.ChartRows.RLast(Seg)
            Next Seg

            ReDim _parameters.CalcRows.rFirst(_parameters.CalcRows.NumSegments)
            ReDim _parameters.CalcRows.RLast(_parameters.CalcRows.NumSegments)

            ReDim _parameters.ChartRows.rFirst(_parameters.ChartRows.NumSegments)
            ReDim _parameters.ChartRows.RLast(_parameters.ChartRows.NumSegments)
        End Sub

        ''' <summary>
        ''' Maps the sheet row in _currentRow onto subgroup numbers for every segment whose held row
        ''' range contains it. For example, a held range of rows 10 to 30 whose rows fall into
        ''' subgroups 2 to 5 becomes rFirst 2 and RLast 5.
        ''' </summary>
        Private Sub RecordRowInSegments(ByVal SeriesNumber As Integer)
            Dim Seg As Integer
            For Seg = 1 To _parameters.CalcRows.NumSegments
                If _currentRow >= _parameters.CalcRows.rFirstHold(Seg) And
                   _currentRow <= _parameters.CalcRows.RLastHold(Seg) Then
                    ' A zero marks a segment that has not been set yet. Subgroup numbers start at
                    ' 1, so the first subgroup recorded here becomes the start, and a call with 0
                    ' changes nothing.
                    If _parameters.CalcRows.rFirst(Seg) = 0 Then
                        _parameters.CalcRows.rFirst(Seg) = SeriesNumber
                    End If
                    ' RLast only grows, so the last subgroup seen in the range becomes the end.
                    If SeriesNumber > _parameters.CalcRows.RLast(Seg) Then
                        _parameters.CalcRows.RLast(Seg) = SeriesNumber
                    End If
                End If
            Next Seg
            For Seg = 1 To _parameters.ChartRows.NumSegments
                If _currentRow >= _parameters.ChartRows.rFirstHold(Seg) And
                   _currentRow <= _parameters.ChartRows.RLastHold(Seg) Then
                    If _parameters.ChartRows.rFirst(Seg) = 0 Then
                        _parameters.ChartRows.rFirst(Seg) = SeriesNumber
                    End If
                    If SeriesNumber > _parameters.ChartRows.RLast(Seg) Then
                        _parameters.ChartRows.RLast(Seg) = SeriesNumber
                    End If
                End If
            Next Seg
        End Sub

    End Class

End Namespace
