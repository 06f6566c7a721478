Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ChartParameters

    'True if in first subgroup

    ''' <summary>
    ''' For SubgroupType 0, a subgroup is a run of consecutive selected rows sharing the same
    ''' non-empty subgroup value, so a value that returns after another one starts a new subgroup.
    ''' Empty values are skipped and do not break a run. ColumnSpan ends as the number of runs and
    ''' SubgroupSize as the longest run.
    ''' </summary>
    Private Sub ComputeSubgroupSizes()
        'This routine loads the number of subgroups and their size

        Dim countInGroup As Integer
        Dim subgroupValue As Object
        Dim maxSize As Integer
        Dim previousSubgroup As Object
        Dim subgroupCell As Values.ValueType

        subgroupCell.VarNo = _chartParams.SubgroupVar
        subgroupCell.InternalType = _InternalType.Text

        IsVisible = True

        If _chartParams.SubgroupType = 0 Then 'We don't list X values

            'ok, clear the subgroup size
            _chartParams.SubgroupSize = 0

            For Priority = _chartParams.First To _chartParams.Last

                'IF THIS ROW IS DELETED OR OUTSIDE RANGE OF SEGMENTS
                'RESET VALUES FOLLOWING FIRST LAST ROWS FOR THIS SEGMENT
                'SO THAT THEY ARE TREATED THE SAME AS UNHIT BY LOOP
                'AND 4 LINES BELOW REJECT IT
                If FilterEvaluator.CanShowRow(Priority, True) Then

                    'THIS SECTION EXAMINES EACH RECORD AND CLASSIFIES AS EITHER
                    '    ON REQUESTED RECORDS LIST
                    'OR  NOT ON LIST
                    IsEnabled = IsRowIncluded(Priority)
                    If IsEnabled Then 'On list
                        ' IsVisible stays True until a non-empty subgroup value is found, so
                        ' leading rows with an empty value each restart the count here.
                        If IsVisible Then 'x values not assigned
                            countInGroup = 1
                            'set the default subgroup size...
                            maxSize = 1
                            subgroupCell.Row = Priority
                            subgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            previousSubgroup = ProcDataHelpers.GetSheetValue(subgroupCell)
                            'This is the first subgroup if not missing
                            If subgroupValue <> "" Then
                                IsVisible = False
                            End If
                            ColumnSpan = 1
                        Else
                            subgroupCell.Row = Priority
                            subgroupValue = ProcDataHelpers.GetSheetValue(subgroupCell)
                            If subgroupValue <> "" Then
                                If subgroupValue = previousSubgroup Then
                                    countInGroup = countInGroup + 1
                                    If countInGroup > maxSize Then
                                        maxSize = countInGroup
                                    End If
                                Else
                                    countInGroup = 1
                                    ColumnSpan = ColumnSpan + 1
                                End If
                                previousSubgroup = subgroupValue
                            End If
                        End If
                    End If
                End If
            Next Priority
            'update the max. size
            _chartParams.SubgroupSize = maxSize
        Else
            ' For other types, ColumnSpan is the ceiling of selected rows over SubgroupSize. With
            ' 12 rows and size 5, new groups start at rows 6 and 11, giving 3. With no selected
            ' rows it stays 1.
            countInGroup = 0
            ColumnSpan = 1
            For Priority = _chartParams.First To _chartParams.Last

                'IF THIS ROW IS DELETED OR OUTSIDE RANGE OF SEGMENTS
                'RESET VALUES FOLLOWING FIRST LAST ROWS FOR THIS SEGMENT
                'SO THAT THEY ARE TREATED THE SAME AS UNHIT BY LOOP
                'AND 4 LINES BELOW REJECT IT
                If FilterEvaluator.CanShowRow(Priority, True) Then

                    'THIS SECTION EXAMINES EACH RECORD AND CLASSIFIES AS EITHER
                    '    ON REQUESTED RECORDS LIST
                    'OR  NOT ON LIST
                    IsEnabled = IsRowIncluded(Priority)
                    If IsEnabled Then 'On list
                        countInGroup = countInGroup + 1
                        If countInGroup > _chartParams.SubgroupSize Then
                            countInGroup = 1
                            ColumnSpan = ColumnSpan + 1
                        End If
                    End If
                End If
            Next Priority
        End If
    End Sub
    ''' <summary>
    ''' The array bounds come from ColumnSpan and SubgroupSize, so ComputeSubgroupSizes must first
    ''' run over the same rows and selection. A different walk could index past the array.
    ''' </summary>
    Private Sub BuildSubgroupTable()
        'Picks up means

        'Holds name of current subgroup
        Dim subgroupName As Object
        Dim groupNumber As Integer
        Dim caseNumber As Integer
        Dim fillIndex As Integer
        Dim subgroupCell As Values.ValueType
        Dim responseCell As Values.ValueType
        Dim labelCell As Values.ValueType
        Dim pointLabelCell As Values.ValueType
        Dim previousSubgroup As Object

        'Initialize array which will hold means for chart
        'Assumes values have been entered into the CalcRows array.
        If _chartParams.LabelVar > 0 Then
            'Get text for group labels
            ReDim CellValues(ColumnSpan, _chartParams.SubgroupSize + 1)
            labelCell.VarNo = _chartParams.LabelVar
            labelCell.InternalType = _InternalType.Text
        End If
        If _chartParams.PointLabelVar > 0 Then
            'Get text for point labels
            ReDim CellValues(ColumnSpan, _chartParams.SubgroupSize + 2)
            pointLabelCell.VarNo = _chartParams.PointLabelVar
            pointLabelCell.InternalType = _InternalType.Text
        End If
        If _chartParams.LabelVar <= 0 And _chartParams.PointLabelVar <= 0 Then
            ReDim CellValues(ColumnSpan, _chartParams.SubgroupSize)
        End If
        responseCell.VarNo = _chartParams.RespVar
        responseCell.InternalType = _InternalType.Numeric
        subgroupCell.VarNo = _chartParams.SubgroupVar
        subgroupCell.InternalType = _InternalType.Text

        IsVisible = True

        ResetSegmentRows()

        LabelLength = 0
        If _chartParams.SubgroupType = 0 Then 'We don't list X values
            For Priority = _chartParams.First To _chartParams.Last
                'IF THIS ROW IS DELETED OR OUTSIDE RANGE OF SEGMENTS
                'RESET VALUES FOLLOWING FIRST LAST ROWS FOR THIS SEGMENT
                'SO THAT THEY ARE TREATED THE SAME AS UNHIT BY LOOP
                'AND 4 LINES BELOW REJECT IT
                If FilterEvaluator.CanShowRow(Priority, True) Then
                    'THIS SECTION EXAMINES EACH RECORD AND CLASSIFIES AS EITHER
                    '    ON REQUESTED RECORDS LIST
                    'OR  NOT ON LIST
                    IsEnabled = IsRowIncluded(Priority)
                    If IsEnabled Then
                        If IsVisible Then
                            subgroupCell.Row = Priority
                            responseCell.Row = Priority
                            subgroupName = ProcDataHelpers.GetSheetValue(subgroupCell)
                            previousSubgroup = ProcDataHelpers.GetSheetValue(subgroupCell)
                            If subgroupName <> "" Then 'this subgroup has data
                                IsVisible = False
                                groupNumber = 1 'Group number
                                caseNumber = 1 'case number in group
                                CellValues(groupNumber, caseNumber) = ProcDataHelpers.GetSheetValue(responseCell)
                                UpdateSegmentRows(groupNumber)
                                ' Group and point labels are taken from the first row of each
                                ' subgroup.
                                If _chartParams.LabelVar > 0 Then
                                    labelCell.Row = Priority
                                    CellValues(groupNumber, _chartParams.SubgroupSize + 1) =
                                            ProcDataHelpers.GetSheetValue(labelCell)
                                End If
                                If _chartParams.PointLabelVar > 0 Then
                                    pointLabelCell.Row = Priority
                                    CellValues(groupNumber, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                                End If
                            End If
                        Else
                            subgroupCell.Row = Priority
                            responseCell.Row = Priority
                            subgroupName = ProcDataHelpers.GetSheetValue(subgroupCell)
                            If subgroupName <> "" Then
                                If subgroupName = previousSubgroup Then
                                    caseNumber = caseNumber + 1
                                    CellValues(groupNumber, caseNumber) = ProcDataHelpers.GetSheetValue(responseCell)
                                    UpdateSegmentRows(groupNumber)
                                Else
                                    'set the values for missing data
                                    If caseNumber < _chartParams.SubgroupSize Then
                                        For fillIndex = caseNumber + 1 To _chartParams.SubgroupSize
                                            CellValues(groupNumber, fillIndex) = -1.7E+308
                                        Next fillIndex
                                        caseNumber = 1
                                        groupNumber = groupNumber + 1
                                        CellValues(groupNumber, caseNumber) = ProcDataHelpers.GetSheetValue(responseCell)
                                        UpdateSegmentRows(groupNumber)
                                    Else
                                        caseNumber = 1
                                        groupNumber = groupNumber + 1
                                        CellValues(groupNumber, caseNumber) = ProcDataHelpers.GetSheetValue(responseCell)
                                        UpdateSegmentRows(groupNumber)
                                    End If
                                    If _chartParams.LabelVar > 0 Then
                                        labelCell.Row = Priority
                                        CellValues(groupNumber, _chartParams.SubgroupSize + 1) =
                                                ProcDataHelpers.GetSheetValue(labelCell)
                                    End If
                                    If _chartParams.PointLabelVar > 0 Then
                                        pointLabelCell.Row = Priority
                                        CellValues(groupNumber, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                                    End If
                                End If
                                previousSubgroup = subgroupName
                            Else
                                ' A selected row with an empty subgroup value stores no response
                                ' but still counts toward its segment's current group.
                                UpdateSegmentRows(groupNumber)
                            End If
                        End If
                    End If
                Else
                    ' Rows hidden by the filter still extend their segment to the current group,
                    ' so a segment's first and last groups follow its full row range. Before the
                    ' first subgroup groupNumber is 0, which leaves rFirst unset and RLast
                    ' unchanged.
                    UpdateSegmentRows(groupNumber)
                End If
            Next Priority
            'set the values for missing data in the last subgroup
            If groupNumber > 0 And caseNumber < _chartParams.SubgroupSize Then
                For fillIndex = caseNumber + 1 To _chartParams.SubgroupSize
                    CellValues(groupNumber, fillIndex) = -1.7E+308
                Next fillIndex
            End If
        Else 'We are listing X values
            groupNumber = 1
            caseNumber = 0
            For Priority = _chartParams.First To _chartParams.Last
                'IF THIS ROW IS DELETED OR OUTSIDE RANGE OF SEGMENTS
                'RESET VALUES FOLLOWING FIRST LAST ROWS FOR THIS SEGMENT
                'SO THAT THEY ARE TREATED THE SAME AS UNHIT BY LOOP
                'AND 4 LINES BELOW REJECT IT
                If FilterEvaluator.CanShowRow(Priority, True) Then
                    'THIS SECTION EXAMINES EACH RECORD AND CLASSIFIES AS EITHER
                    '    ON REQUESTED RECORDS LIST
                    'OR  NOT ON LIST
                    IsEnabled = IsRowIncluded(Priority)
                    If IsEnabled Then
                        caseNumber = caseNumber + 1
                        ' The first group's labels are read on its first row. Later groups read
                        ' theirs below, on the row that opens them.
                        If groupNumber = 1 And caseNumber = 1 Then
                            If _chartParams.LabelVar > 0 Then
                                labelCell.Row = Priority
                                CellValues(groupNumber, _chartParams.SubgroupSize + 1) =
                                        ProcDataHelpers.GetSheetValue(labelCell)
                            End If
                            If _chartParams.PointLabelVar > 0 Then
                                pointLabelCell.Row = Priority
                                CellValues(groupNumber, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                            End If
                        End If
                        ' The case count passes SubgroupSize only on the row that opens a new
                        ' group, matching the counting in ComputeSubgroupSizes.
                        If caseNumber > _chartParams.SubgroupSize Then
                            groupNumber = groupNumber + 1
                            caseNumber = 1
                            If _chartParams.LabelVar > 0 Then
                                labelCell.Row = Priority
                                CellValues(groupNumber, _chartParams.SubgroupSize + 1) =
                                        ProcDataHelpers.GetSheetValue(labelCell)
                            End If
                            If _chartParams.PointLabelVar > 0 Then
                                pointLabelCell.Row = Priority
                                CellValues(groupNumber, _chartParams.SubgroupSize + 2) = ProcDataHelpers.GetSheetValue(pointLabelCell)
                            End If
                        End If

                        responseCell.Row = Priority
                        CellValues(groupNumber, caseNumber) = ProcDataHelpers.GetSheetValue(responseCell)

                        UpdateSegmentRows(groupNumber)
                    End If
                Else
                    UpdateSegmentRows(groupNumber)
                End If
            Next Priority
            ' The last fixed-size group is usually short. With 12 rows and size 5, group 3 has 2
            ' values and cells 3 to 5 get the marker.
            If caseNumber < _chartParams.SubgroupSize Then
                For fillIndex = caseNumber + 1 To _chartParams.SubgroupSize
                    CellValues(groupNumber, fillIndex) = -1.7E+308
                    UpdateSegmentRows(groupNumber)
                Next fillIndex
            End If
        End If
    End Sub
    'Save the first and last rows of each segment, then reset them to default values (zeros).
    Private Sub ResetSegmentRows()
        ' The held copies keep the sheet-row bounds that UpdateSegmentRows tests against, so this
        ' must run once before any update. Running it again would hold group numbers instead of
        ' rows. Arrays run from 0 to NumSegments and slot 0 is never used.
        _chartParams.CalcRows.rFirstHold = New Integer(_chartParams.CalcRows.NumSegments) {}
        _chartParams.CalcRows.RLastHold = New Integer(_chartParams.CalcRows.NumSegments) {}
        Dim segment As Integer
        For segment = 1 To _chartParams.CalcRows.NumSegments
            _chartParams.CalcRows.rFirstHold(segment) = _chartParams.CalcRows.rFirst(segment)
            _chartParams.CalcRows.RLastHold(segment) = _chartParams.CalcRows.RLast(segment)
        Next segment

        _chartParams.ChartRows.rFirstHold = New Integer(_chartParams.ChartRows.NumSegments) {}
        _chartParams.ChartRows.RLastHold = New Integer(_chartParams.ChartRows.NumSegments) {}
        For segment = 1 To _chartParams.ChartRows.NumSegments
            _chartParams.ChartRows.rFirstHold(segment) = _chartParams.ChartRows.rFirst(segment)
            _chartParams.ChartRows.RLastHold(segment) = _chartParams.ChartRows.RLast(segment)
        Next segment

        'Initialize
        _chartParams.CalcRows.rFirst = New Integer(_chartParams.CalcRows.NumSegments) {}
        ' The new arrays start at zero, which UpdateSegmentRows reads as no group assigned yet.
        _chartParams.CalcRows.RLast = New Integer(_chartParams.CalcRows.NumSegments) {}
        _chartParams.ChartRows.rFirst = New Integer(_chartParams.ChartRows.NumSegments) {}
        _chartParams.ChartRows.RLast = New Integer(_chartParams.ChartRows.NumSegments) {}
    End Sub
    ''' <summary>
    ''' Converts segment bounds from sheet rows to subgroup numbers. The row comes from the Priority
    ''' field, not a parameter, so this must be called while Priority still holds the row being
    ''' placed. rFirst takes the first group number seen, with 0 meaning not yet set; RLast keeps
    ''' the largest group number seen.
    ''' </summary>
    Private Sub UpdateSegmentRows(ByVal groupNumber As Integer)
        Dim segment As Integer
        For segment = 1 To _chartParams.CalcRows.NumSegments
            If Priority >= _chartParams.CalcRows.rFirstHold(segment) And Priority <= _chartParams.CalcRows.RLastHold(segment) Then
                If _chartParams.CalcRows.rFirst(segment) = 0 Then _chartParams.CalcRows.rFirst(segment) = groupNumber
                If groupNumber > _chartParams.CalcRows.RLast(segment) Then _chartParams.CalcRows.RLast(segment) = groupNumber
            End If

        Next segment
        For segment = 1 To _chartParams.ChartRows.NumSegments
            If Priority >= _chartParams.ChartRows.rFirstHold(segment) And Priority <= _chartParams.ChartRows.RLastHold(segment) Then
                If _chartParams.ChartRows.rFirst(segment) = 0 Then _chartParams.ChartRows.rFirst(segment) = groupNumber
                If groupNumber > _chartParams.ChartRows.RLast(segment) Then _chartParams.ChartRows.RLast(segment) = groupNumber
            End If
        Next segment

    End Sub

End Class
End Namespace
