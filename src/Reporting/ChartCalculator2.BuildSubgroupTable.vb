' Turns the sheet rows between First and Last into a table of subgroups for charting. Grouping
' follows one of two rules: with SubgroupType 0, a new subgroup starts whenever the subgroup
' variable's text changes; otherwise the rows are cut into runs of SubgroupSize. CalcSubgroupSizes
' first counts the subgroups into _groupCount and, for text grouping, sets SubgroupSize to the
' longest run. BuildSubgroupTable then sizes _cellValues from those two values and fills it, while
' SaveSegmentBounds and ExtendSegments rewrite the CalcRows and ChartRows segment bounds from row
' numbers into subgroup numbers. ExtendSegments takes the current row from the shared loop field
' _resultCount rather than from a parameter.
Namespace Reporting
    Partial Friend NotInheritable Class ChartCalculator2

        ''' <summary>
        ''' Filled by BuildSubgroupTable with indexes from 1, and index 0 in each dimension is left
        ''' unused. Row g is subgroup g, and columns 1 to SubgroupSize hold response values. Column
        ''' SubgroupSize+1 holds the label text and SubgroupSize+2 the point label text when those
        ''' variables are set.
        ''' </summary>
        Private _cellValues As Object(,)

#Region "Generic Routines"
        ''' <summary>
        ''' Counts the subgroups into _groupCount, and for SubgroupType 0 also sets SubgroupSize to
        ''' the largest number of consecutive included rows sharing one subgroup text, so
        ''' BuildSubgroupTable can size its table. Only rows passing both CanShowRow and
        ''' IsRowIncluded are counted.
        ''' </summary>
        Private Sub CalcSubgroupSizes()

            Dim Count, MaxCount As Integer
            Dim SubgroupText, LastSubgroupText As Object
            Dim ValueType As Values.ValueType

            ValueType.VarNo = _chartParams.SubgroupVar
            ValueType.InternalType = ZENDEZO.Enums._InternalType.Text

            _firstSubgroup = True
            'count the number of subgroups and the largest subgroup 
            '  in case the user chose to count the number of groups
            If (_chartParams.SubgroupType = 0) Then
                _chartParams.SubgroupSize = 0
                For _resultCount = _chartParams.First To _chartParams.Last
                    If (FilterEvaluator.CanShowRow(_resultCount, True)) Then
                        _isSorted = CellClassifier.IsRowIncluded(_resultCount)
                        If (_isSorted) Then
                            If (_firstSubgroup) Then
                                Count = 1
                                MaxCount = 1
                                ValueType.Row = _resultCount
                                SubgroupText = ProcDataHelpers.GetSheetValue(ValueType)
                                LastSubgroupText = ProcDataHelpers.GetSheetValue(ValueType)
                                ' A blank subgroup text leaves _firstSubgroup True, so the next
                                ' included row restarts the counts as if it were the first.
                                If (SubgroupText = "") Then
                                Else
                                    _firstSubgroup = False
                                End If
                                _groupCount = 1
                            Else
                                ValueType.Row = _resultCount
                                SubgroupText = ProcDataHelpers.GetSheetValue(ValueType)
                                ' Blank subgroup rows in the middle are ignored: they neither
                                ' extend nor break the current run, so the texts A, blank, A count
                                ' as one run of two.
                                If (SubgroupText = "") Then
                                Else
                                    ' Example: the texts A, A, B, B, B give counts 1, 2 and then
                                    ' 1, 2, 3, so MaxCount is 3 and _groupCount is 2.
                                    If (SubgroupText = LastSubgroupText) Then
                                        Count = Count + 1
                                        If (Count > MaxCount) Then MaxCount = Count
                                    Else
                                        Count = 1

                                        _groupCount = _groupCount + 1
                                    End If
                                    LastSubgroupText = SubgroupText
                                End If
                            End If
                        End If
                    End If
                Next _resultCount
                ' With no included rows at all, MaxCount stays 0, giving a SubgroupSize of 0.
                _chartParams.SubgroupSize = MaxCount
            Else
                ' A new subgroup starts each time the running count passes SubgroupSize. For
                ' example, size 5 with 12 included rows gives counts 1-5, 1-5, 1-2 and a
                ' _groupCount of 3. Because _groupCount starts at 1, it is 1 even when no row is
                ' included.
                Count = 0
                _groupCount = 1
                For _resultCount = _chartParams.First To _chartParams.Last
                    If (FilterEvaluator.CanShowRow(_resultCount, True)) Then
                        _isSorted = CellClassifier.IsRowIncluded(_resultCount)
                        If (_isSorted) Then
                            Count = Count + 1
                            If (Count > _chartParams.SubgroupSize) Then
                                Count = 1
                                _groupCount = _groupCount + 1
                            End If
                        End If
                    End If
                Next _resultCount
            End If
        End Sub
        ''' <summary>
        ''' Fills _cellValues from the response variable, one row per subgroup, using the same two
        ''' grouping rules as CalcSubgroupSizes. It also rebuilds the segment bounds through
        ''' SaveSegmentBounds and ExtendSegments. The table's dimensions come from _groupCount and
        ''' SubgroupSize, the values CalcSubgroupSizes computes for these rows.
        ''' </summary>
        Private Sub BuildSubgroupTable()
            Dim SubgroupText, LastSubgroupText As Object
            Dim NGs, NumInSmallGrp, I As Integer
            Dim ValueType, SVType, LVType, PLVType As Values.ValueType

            If (_chartParams.LabelVar > 0) Then
                _cellValues = New Object(_groupCount, _chartParams.SubgroupSize + 1) {}
                LVType.VarNo = _chartParams.LabelVar
                LVType.InternalType = ZENDEZO.Enums._InternalType.Text
            End If
            ' When both label variables are set, this second allocation replaces the first, and
            ' its wider shape holds both column SubgroupSize+1 and column SubgroupSize+2.
            If (_chartParams.PointLabelVar > 0) Then
                _cellValues = New Object(_groupCount, _chartParams.SubgroupSize + 2) {}
                PLVType.VarNo = _chartParams.PointLabelVar
                PLVType.InternalType = ZENDEZO.Enums._InternalType.Text
            End If

            If (_chartParams.LabelVar <= 0) And (_chartParams.PointLabelVar <= 0) Then
                _cellValues = New Object(_groupCount, _chartParams.SubgroupSize) {}
            End If
            ValueType.VarNo = _chartParams.RespVar
            ValueType.InternalType = ZENDEZO.Enums._InternalType.Numeric
            SVType.VarNo = _chartParams.SubgroupVar
            SVType.InternalType = ZENDEZO.Enums._InternalType.Text
            _firstSubgroup = True

            ' Moves the current row-based segment bounds into the hold arrays and zeroes rFirst
            ' and RLast, which ExtendSegments relies on from its first call.
            SaveSegmentBounds()

            _legendOffset = 0
            If (_chartParams.SubgroupType = 0) Then
                For _resultCount = _chartParams.First To _chartParams.Last
                    If (FilterEvaluator.CanShowRow(_resultCount, True)) Then
                        _isSorted = CellClassifier.IsRowIncluded(_resultCount)
                        If (_isSorted) Then
                            If (_firstSubgroup) Then
                                SVType.Row = _resultCount
                                ValueType.Row = _resultCount
                                SubgroupText = ProcDataHelpers.GetSheetValue(SVType)
                                LastSubgroupText = ProcDataHelpers.GetSheetValue(SVType)
                                ' A blank subgroup text stores nothing and keeps _firstSubgroup
                                ' True, so the next included row is tried as the first subgroup.
                                If (SubgroupText = "") Then
                                Else
                                    _firstSubgroup = False
                                    NGs = 1
                                    NumInSmallGrp = 1
                                    _cellValues(NGs, NumInSmallGrp) = ProcDataHelpers.GetSheetValue(ValueType)
                                    ExtendSegments(NGs)
                                    ' The label and point label columns take their text from the
                                    ' first row of each subgroup.
                                    If (_chartParams.LabelVar > 0) Then
                                        LVType.Row = _resultCount
                                        _cellValues(NGs, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LVType)
                                    End If
                                    If (_chartParams.PointLabelVar > 0) Then
                                        PLVType.Row = _resultCount
                                        _cellValues(NGs, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLVType)
                                    End If
                                End If
                            Else
                                SVType.Row = _resultCount
                                ValueType.Row = _resultCount
                                SubgroupText = ProcDataHelpers.GetSheetValue(SVType)
                                ' A blank row in the middle adds no value but still counts toward
                                ' the current subgroup's segment range.
                                If (SubgroupText = "") Then
                                    ExtendSegments(NGs)
                                Else
                                    If (SubgroupText = LastSubgroupText) Then
                                        NumInSmallGrp = NumInSmallGrp + 1
                                        _cellValues(NGs, NumInSmallGrp) = ProcDataHelpers.GetSheetValue(ValueType)
                                        ExtendSegments(NGs)
                                    Else
                                        ' When the text changes, the unused columns of the
                                        ' finished subgroup are filled with -1.7E+308 before the
                                        ' next subgroup starts. For example, SubgroupSize 3 with a
                                        ' run of 2 fills column 3.
                                        If (NumInSmallGrp < _chartParams.SubgroupSize) Then
                                            For I = NumInSmallGrp + 1 To _chartParams.SubgroupSize
                                                _cellValues(NGs, I) = -1.7E+308
                                            Next I
                                            NumInSmallGrp = 1
                                            NGs = NGs + 1
                                            _cellValues(NGs, NumInSmallGrp) = ProcDataHelpers.GetSheetValue(ValueType)
                                            ExtendSegments(NGs)
                                        Else
                                            NumInSmallGrp = 1
                                            NGs = NGs + 1
                                            _cellValues(NGs, NumInSmallGrp) = ProcDataHelpers.GetSheetValue(ValueType)
                                            ExtendSegments(NGs)
                                        End If
                                        If (_chartParams.LabelVar > 0) Then
                                            LVType.Row = _resultCount
                                            _cellValues(NGs, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LVType)
                                        End If
                                        If (_chartParams.PointLabelVar > 0) Then
                                            PLVType.Row = _resultCount
                                            _cellValues(NGs, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLVType)
                                        End If
                                    End If
                                    LastSubgroupText = SubgroupText
                                End If
                            End If
                        End If
                    Else
                        ' Rows hidden by CanShowRow still extend the current subgroup's segment
                        ' range. Before the first subgroup NGs is 0, and ExtendSegments then
                        ' changes nothing, because rFirst stays 0 and 0 never exceeds RLast.
                        ExtendSegments(NGs)
                    End If
                Next _resultCount
            Else
                ' NumInSmallGrp passing SubgroupSize starts the next subgroup, whose labels come
                ' from the row that opens it.
                NGs = 1
                NumInSmallGrp = 0
                For _resultCount = _chartParams.First To _chartParams.Last
                    If (FilterEvaluator.CanShowRow(_resultCount, True)) Then
                        _isSorted = CellClassifier.IsRowIncluded(_resultCount)
                        If (_isSorted) Then
                            NumInSmallGrp = NumInSmallGrp + 1
                            ' The first row of group 1 sets its labels here, since the overflow
                            ' test below never fires for that row.
                            If ((NGs = 1) And (NumInSmallGrp = 1)) Then
                                If (_chartParams.LabelVar > 0) Then
                                    LVType.Row = _resultCount
                                    _cellValues(NGs, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LVType)
                                End If
                                If (_chartParams.PointLabelVar > 0) Then
                                    PLVType.Row = _resultCount
                                    _cellValues(NGs, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLVType)
                                End If
                            End If
                            If (NumInSmallGrp > _chartParams.SubgroupSize) Then
                                NGs = NGs + 1
                                NumInSmallGrp = 1
                                If (_chartParams.LabelVar > 0) Then
                                    LVType.Row = _resultCount
                                    _cellValues(NGs, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(LVType)
                                End If
                                If (_chartParams.PointLabelVar > 0) Then
                                    PLVType.Row = _resultCount
                                    _cellValues(NGs, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(PLVType)
                                End If
                            End If
                            ValueType.Row = _resultCount
                            _cellValues(NGs, NumInSmallGrp) = ProcDataHelpers.GetSheetValue(ValueType)
                            ExtendSegments(NGs)
                        End If
                    Else
                        ExtendSegments(NGs)
                    End If
                Next _resultCount
                ' Pads the last subgroup. For example, size 5 with 12 rows leaves group 3 holding
                ' 2 values, so columns 3 to 5 get -1.7E+308.
                If (NumInSmallGrp < _chartParams.SubgroupSize) Then
                    For I = NumInSmallGrp + 1 To _chartParams.SubgroupSize
                        _cellValues(NGs, I) = -1.7E+308
                        ExtendSegments(NGs)
                    Next I
                End If
            End If
        End Sub
        ''' <summary>
        ''' Copies each segment's rFirst and RLast, indexed from 1 to NumSegments, into rFirstHold
        ''' and RLastHold for both CalcRows and ChartRows. It then gives rFirst and RLast fresh
        ''' zeroed arrays, so that ExtendSegments can fill them with subgroup numbers.
        ''' </summary>
        Private Sub SaveSegmentBounds()
            Dim I As Integer

            _chartParams.CalcRows.rFirstHold = New Integer(_chartParams.CalcRows.NumSegments) {}
            _chartParams.CalcRows.RLastHold = New Integer(_chartParams.CalcRows.NumSegments) {}
            For I = 1 To _chartParams.CalcRows.NumSegments
                _chartParams.CalcRows.rFirstHold(I) = _chartParams.CalcRows.rFirst(I)
                _chartParams.CalcRows.RLastHold(I) = _chartParams.CalcRows.RLast(I)
            Next I
            _chartParams.ChartRows.rFirstHold = New Integer(_chartParams.ChartRows.NumSegments) {}
            _chartParams.ChartRows.RLastHold = New Integer(_chartParams.ChartRows.NumSegments) {}
            For I = 1 To _chartParams.ChartRows.NumSegments
                _chartParams.ChartRows.rFirstHold(I) = _chartParams.ChartRows.rFirst(I)
                _chartParams.ChartRows.RLastHold(I) = _chartParams.ChartRows.RLast(I)
            Next I
            _chartParams.CalcRows.rFirst = New Integer(_chartParams.CalcRows.NumSegments) {}
            _chartParams.CalcRows.RLast = New Integer(_chartParams.CalcRows.NumSegments) {}
            _chartParams.ChartRows.rFirst = New Integer(_chartParams.ChartRows.NumSegments) {}
            _chartParams.ChartRows.RLast = New Integer(_chartParams.ChartRows.NumSegments) {}
        End Sub
        ''' <summary>
        ''' For every segment whose held row range contains the current row _resultCount, this
        ''' records GroupNo as the segment's first subgroup if none is set yet, and raises the
        ''' segment's last subgroup to GroupNo. Example: a CalcRows segment held as rows 10 to 25,
        ''' whose rows fall into subgroups 2 and 3, ends with rFirst 2 and RLast 3. Zero means "not
        ''' set", which works because real subgroup numbers start at 1.
        ''' </summary>
        Private Sub ExtendSegments(ByVal GroupNo As Integer)
            Dim I As Integer

            For I = 1 To _chartParams.CalcRows.NumSegments
                If (_resultCount >= _chartParams.CalcRows.rFirstHold(I)) And (_resultCount <= _chartParams.CalcRows.RLastHold(I)) Then
                    If (_chartParams.CalcRows.rFirst(I) = 0) Then
                        _chartParams.CalcRows.rFirst(I) = GroupNo
                    End If
                    If (GroupNo > _chartParams.CalcRows.RLast(I)) Then
                        _chartParams.CalcRows.RLast(I) = GroupNo
                    End If
                End If
            Next I
            For I = 1 To _chartParams.ChartRows.NumSegments
                If (_resultCount >= _chartParams.ChartRows.rFirstHold(I)) And (_resultCount <= _chartParams.ChartRows.RLastHold(I)) Then
                    If (_chartParams.ChartRows.rFirst(I) = 0) Then
                        _chartParams.ChartRows.rFirst(I) = GroupNo
                    End If
                    If (GroupNo > _chartParams.ChartRows.RLast(I)) Then
                        _chartParams.ChartRows.RLast(I) = GroupNo
                    End If
                End If
            Next I
        End Sub
#End Region
    End Class
End Namespace
