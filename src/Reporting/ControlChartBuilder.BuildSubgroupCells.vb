Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder

    '************************************************************************
    'This subroutine gets data from the spreadsheet
    Private Sub ComputeSubgroupSizes()
        Dim seqCount As Integer 'used as a sequence counter
        Dim subgroupValue As Object  ' used to check subgroup value
        Dim lastValue As Object  'used to hold values to be copied
        Dim maxSize As Integer 'used as a temporary place holder
        Dim subgroupCell As Values.ValueType
        subgroupCell.VarNo = _chartParams.SubgroupVar
        subgroupCell.InternalType = _InternalType.Text
        IsEnabled = True
        If _chartParams.SubgroupType = 0 Then
            'Case of program determined subgroup size
            _chartParams.SubgroupSize = 0
            ' A new subgroup starts whenever the subgroup value differs from the last non-blank
            ' one. Values A,A,B,B,B give Level 2 and SubgroupSize 3, and A,B,A gives three
            ' subgroups, not two.
            For CurrentRow = _chartParams.First To _chartParams.Last
                If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                    IncludeRow = IsRowIncluded(CurrentRow)
                    If IncludeRow Then
                        ' IsEnabled stays True until the first row with a non-blank subgroup
                        ' value, so earlier blank rows only restart the counts.
                        If IsEnabled = True Then
                            'start counting this subgroup
                            seqCount = 1  'counts obs. in this subgroup
                            maxSize = 1 'holds the largest subgroup size
                            subgroupCell.Row = CurrentRow
                            subgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            lastValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            'determine whether to use character variable as label
                            If (subgroupValue <> "") Then
                                IsEnabled = False
                            End If
                            Level = 1
                        Else 'IsEnabled=true
                            subgroupCell.Row = CurrentRow
                            subgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            ' Rows with a blank subgroup value are skipped here and do not count
                            ' toward any subgroup size.
                            If (subgroupValue <> "") Then
                                If subgroupValue = lastValue Then
                                    seqCount = seqCount + 1
                                    If seqCount > maxSize Then
                                        maxSize = seqCount
                                    End If
                                Else 'new subgroup found 
                                    seqCount = 1
                                    Level = Level + 1
                                End If 'check for new value in subgroup
                                lastValue = subgroupValue
                            End If '(subgroupValue <> "")
                        End If 'IsEnabled=true
                    End If
                End If
            Next CurrentRow
            ' maxSize is still 0 when no row passed the filter and EvaluateRow.
            _chartParams.SubgroupSize = maxSize
        Else 'program supplied group number
            ' With a fixed size, Level comes out as the row count divided by SubgroupSize, rounded
            ' up. For example, 10 rows in groups of 4 give Level 3. With no rows, Level stays 1.
            seqCount = 0
            Level = 1
            For CurrentRow = _chartParams.First To _chartParams.Last
                If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                    IncludeRow = IsRowIncluded(CurrentRow)
                    If IncludeRow Then
                        seqCount = seqCount + 1
                        If seqCount > _chartParams.SubgroupSize Then
                            seqCount = 1
                            Level = Level + 1
                        End If
                    End If 'IncludeRow=true
                End If 'FilterEvaluator.CanShowRow=true
            Next CurrentRow
        End If

    End Sub
    'Copies the data


    Private Sub BuildSubgroupCells()
        'This subroutine gets the data
        Dim groupCount As Integer       'number in the subgroup
        Dim groupIndex As Integer       'index of the current subgroup
        Dim subgroupValue As Object          'current subgroup value
        Dim fillIndex As Integer       'here for loop
        Dim respCell As Values.ValueType 'ValueType used for response variable
        Dim labelCell As Values.ValueType 'ValueType used for label variable
        Dim pointLabelCell As Values.ValueType 'ValueType used for point label variable
        Dim subgroupCell As Values.ValueType 'ValueType used for subgroup variable
        Dim prevSubgroupValue As Object          'previous subgroup value

        ' Columns 1 to SubgroupSize hold observations, and index 0 is not used. The point label
        ' ReDim below runs second, so when both labels are set the matrix is SubgroupSize + 2
        ' wide. With only a point label, column SubgroupSize + 1 stays empty.
        If _chartParams.LabelVar > 0 Then
            'redimension the data array for future addition of a labeling variable
            ReDim CellMatrix(Level, _chartParams.SubgroupSize + 1) 'plus 1 for the label var
            labelCell.VarNo = _chartParams.LabelVar
            labelCell.InternalType = _InternalType.Text
        End If
        If _chartParams.PointLabelVar > 0 Then
            'redimension the data array for future addition of a labeling variable
            ReDim CellMatrix(Level, _chartParams.SubgroupSize + 2) 'plus 2 for the label vars
            pointLabelCell.VarNo = _chartParams.PointLabelVar
            pointLabelCell.InternalType = _InternalType.Text
        End If
        If (_chartParams.LabelVar <= 0 And _chartParams.PointLabelVar <= 0) Then
            'redimension the data array with no label variable:
            ReDim CellMatrix(Level, _chartParams.SubgroupSize)
        End If
        respCell.VarNo = _chartParams.RespVar
        respCell.InternalType = _InternalType.Numeric
        subgroupCell.VarNo = _chartParams.SubgroupVar
        subgroupCell.InternalType = _InternalType.Text
        IsEnabled = True
        ' Reads the segment Hold arrays and clears rFirst and RLast before any row is marked.
        ResetSegments()
        MarkerCount = 0 'default for period for missing value handling
        'now get the values from the spreadsheet:
        
        If _chartParams.SubgroupType = 0 Then
            'Case of program determined subgroup size
            For CurrentRow = _chartParams.First To _chartParams.Last
                If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                    IncludeRow = IsRowIncluded(CurrentRow)
                    If IncludeRow Then
                        If IsEnabled = True Then
                            'start counting this subgroup
                            'get first obs in this group
                            'setting up to detect change in subgroup
                            subgroupCell.Row = CurrentRow
                            respCell.Row = CurrentRow
                            subgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            prevSubgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            ' groupIndex stays 0 until the first non-blank subgroup value, so rows
                            ' marked before that leave the segments unchanged.
                            If subgroupValue <> "" Then
                                'this subgroup is not empty
                                IsEnabled = False
                                groupIndex = 1
                                groupCount = 1
                                CellMatrix(groupIndex, groupCount) = ProcDataHelpers.GetSheetValue(respCell)
                                MarkRowInSegments(groupIndex)
                                'now store the label var:
                                If _chartParams.LabelVar > 0 Then
                                    labelCell.Row = CurrentRow
                                    CellMatrix(groupIndex, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelCell)
                                End If
                                If _chartParams.PointLabelVar > 0 Then
                                    pointLabelCell.Row = CurrentRow
                                    CellMatrix(groupIndex, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                                End If
                            End If
                        Else 'this subgroup size needs to be found:
                            subgroupCell.Row = CurrentRow
                            respCell.Row = CurrentRow
                            subgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            If (subgroupValue <> "") Then
                                If subgroupValue = prevSubgroupValue Then
                                    'add the obs to this subgroup
                                    groupCount = groupCount + 1
                                    CellMatrix(groupIndex, groupCount) = ProcDataHelpers.GetSheetValue(respCell)
                                    MarkRowInSegments(groupIndex)

                                Else 'new subgroup value found:
                                    ' Short subgroups are padded with the missing marker only when
                                    ' the next subgroup begins. The last subgroup in this branch
                                    ' is never padded here.
                                    If groupCount < _chartParams.SubgroupSize Then
                                        'fill in remaining number of cells with -1.7E+308
                                        For fillIndex = groupCount + 1 To _chartParams.SubgroupSize
                                            CellMatrix(groupIndex, fillIndex) = -1.7E+308
                                        Next
                                        'place first data value in the subgroup:
                                        groupCount = 1
                                        groupIndex = groupIndex + 1
                                        CellMatrix(groupIndex, groupCount) = ProcDataHelpers.GetSheetValue(respCell)
                                        MarkRowInSegments(groupIndex)

                                    Else
                                        groupCount = 1
                                        groupIndex = groupIndex + 1
                                        CellMatrix(groupIndex, groupCount) = ProcDataHelpers.GetSheetValue(respCell)
                                        MarkRowInSegments(groupIndex)
                                    End If
                                    'now store the label var:
                                    If _chartParams.LabelVar > 0 Then
                                        labelCell.Row = CurrentRow
                                        CellMatrix(groupIndex, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelCell)
                                    End If
                                    If _chartParams.PointLabelVar > 0 Then
                                        pointLabelCell.Row = CurrentRow
                                        CellMatrix(groupIndex, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                                    End If
                                End If 'new subgroup found

                                prevSubgroupValue = subgroupValue
                            Else
                                ' A blank subgroup value still counts toward the current
                                ' subgroup's segment range, but it stores no observation.
                                MarkRowInSegments(groupIndex)
                            End If '(subgroupValue <> "")
                        End If
                    End If 'IncludeRow=true
                Else
                    ' Filtered-out rows still widen the segment ranges to the current subgroup.
                    ' Rows that pass the filter but fail EvaluateRow do not.
                    MarkRowInSegments(groupIndex) 'assume that observation is missing
                End If '(OK = True)
            Next CurrentRow
        Else 'program supplied group number
            groupIndex = 1
            groupCount = 0
            For CurrentRow = _chartParams.First To _chartParams.Last
                If FilterEvaluator.CanShowRow(CurrentRow, True) Then
                    IncludeRow = IsRowIncluded(CurrentRow)
                    If IncludeRow Then
                        groupCount = groupCount + 1
                        ' The first row sets the labels for subgroup 1. Each later subgroup gets
                        ' its labels at the row that overflows the previous one.
                        If groupIndex = 1 And groupCount = 1 Then
                            'store the label var:
                            If _chartParams.LabelVar > 0 Then
                                labelCell.Row = CurrentRow
                                CellMatrix(groupIndex, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelCell)
                            End If
                            If _chartParams.PointLabelVar > 0 Then
                                pointLabelCell.Row = CurrentRow
                                CellMatrix(groupIndex, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                            End If
                        End If
                        If groupCount > _chartParams.SubgroupSize Then
                            groupIndex = groupIndex + 1
                            groupCount = 1
                            'now store the label var:
                            If _chartParams.LabelVar > 0 Then
                                labelCell.Row = CurrentRow
                                CellMatrix(groupIndex, _chartParams.SubgroupSize + 1) = ProcDataHelpers.GetSheetValue(labelCell)
                            End If
                            If _chartParams.PointLabelVar > 0 Then
                                pointLabelCell.Row = CurrentRow
                                CellMatrix(groupIndex, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                            End If
                        End If
                        respCell.Row = CurrentRow
                        CellMatrix(groupIndex, groupCount) = ProcDataHelpers.GetSheetValue(respCell)
                        MarkRowInSegments(groupIndex)
                    End If 'IncludeRow=true
                Else
                    MarkRowInSegments(groupIndex) 'assume that observation is missing
                End If '(OK = True)
            Next CurrentRow
            ' Pads the last fixed-size subgroup with the missing marker. CurrentRow is now one
            ' past Last, so segment marking here sees that row number.
            If groupCount < _chartParams.SubgroupSize Then
                For fillIndex = groupCount + 1 To _chartParams.SubgroupSize
                    CellMatrix(groupIndex, fillIndex) = -1.7E+308
                    MarkRowInSegments(groupIndex)
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Must run before any MarkRowInSegments call. The row ranges are copied into the Hold arrays
    ''' first, because the ReDim without Preserve that follows clears rFirst and RLast to zero so
    ''' they can collect subgroup indices instead.
    ''' </summary>
    Private Sub ResetSegments()
        'This subroutine copies the segment ranges to the hold arrays
        Dim segIndex As Integer         'loop index

        '  now create the hold arrays to remember were the segments are in the
        '  spreadsheet
        ReDim _chartParams.CalcRows.rFirstHold(_chartParams.CalcRows.NumSegments)
        ReDim _chartParams.CalcRows.RLastHold(_chartParams.CalcRows.NumSegments)
        For segIndex = 1 To _chartParams.CalcRows.NumSegments
            _chartParams.CalcRows.rFirstHold(segIndex) = _chartParams.CalcRows.rFirst(segIndex)
            _chartParams.CalcRows.RLastHold(segIndex) = _chartParams.CalcRows.RLast(segIndex)
        Next
        ReDim _chartParams.ChartRows.rFirstHold(_chartParams.ChartRows.NumSegments)
        ReDim _chartParams.ChartRows.RLastHold(_chartParams.ChartRows.NumSegments)
        For segIndex = 1 To _chartParams.ChartRows.NumSegments
            _chartParams.ChartRows.rFirstHold(segIndex) = _chartParams.ChartRows.rFirst(segIndex)
            _chartParams.ChartRows.RLastHold(segIndex) = _chartParams.ChartRows.RLast(segIndex)
        Next
        ' now reset values and redimension as necessary:
        ReDim _chartParams.CalcRows.rFirst(_chartParams.CalcRows.NumSegments)
        ReDim _chartParams.CalcRows.RLast(_chartParams.CalcRows.NumSegments)
        ReDim _chartParams.ChartRows.rFirst(_chartParams.ChartRows.NumSegments)
        ReDim _chartParams.ChartRows.RLast(_chartParams.ChartRows.NumSegments)

    End Sub


    ''' <summary>
    ''' Turns the spreadsheet row ranges kept in the Hold arrays into subgroup index ranges, using
    ''' the CurrentRow field as the row being placed. A zero in rFirst means the segment has not
    ''' been reached yet, so a groupIndex of 0 never registers. For example, with fixed subgroups of
    ''' 4 starting at row 1, a segment over rows 5 to 20 ends up with rFirst 2 and RLast 5.
    ''' </summary>
    Private Sub MarkRowInSegments(ByVal groupIndex As Integer)
        'this subroutine stores the firstrow and lastrow references.
        'for each range being analyzed in the ranges into effect
        Dim calcSegIndex As Integer         'loop index
        Dim chartSegIndex As Integer         'loop index
        'save range of values used in this calculation
        For calcSegIndex = 1 To _chartParams.CalcRows.NumSegments
            If CurrentRow >= _chartParams.CalcRows.rFirstHold(calcSegIndex) And CurrentRow <= _chartParams.CalcRows.RLastHold(calcSegIndex) Then
                If _chartParams.CalcRows.rFirst(calcSegIndex) = 0 Then _chartParams.CalcRows.rFirst(calcSegIndex) = groupIndex
                If groupIndex > _chartParams.CalcRows.RLast(calcSegIndex) Then _chartParams.CalcRows.RLast(calcSegIndex) = groupIndex
            End If
        Next calcSegIndex
        For chartSegIndex = 1 To _chartParams.ChartRows.NumSegments
            If CurrentRow >= _chartParams.ChartRows.rFirstHold(chartSegIndex) And CurrentRow <= _chartParams.ChartRows.RLastHold(chartSegIndex) Then
                If _chartParams.ChartRows.rFirst(chartSegIndex) = 0 Then _chartParams.ChartRows.rFirst(chartSegIndex) = groupIndex
                If groupIndex > _chartParams.ChartRows.RLast(chartSegIndex) Then _chartParams.ChartRows.RLast(chartSegIndex) = groupIndex
            End If
        Next chartSegIndex
    End Sub
End Class

End Namespace
