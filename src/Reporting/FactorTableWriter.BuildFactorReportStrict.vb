' Builds the row table for a factor report from the non-empty data rows. Each row either is
' filtered out, has load errors or negative values, is flagged by the threshold check, or is kept.
' Kept rows are packed into rows(1..n) with limit sums, a description and a label taken from the
' Periods factor. Distinct labels are collected, reordered and formatted, and then each kept row
' is given the position of its label. AllocateEntries must size each row's sub-arrays before the
' rows are filled.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

    Private Sub BuildFactorReportStrict(ByRef input As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)
        Dim found As Integer
        Dim label As String
        Dim labelNo, rowNo, errCount, rowCount, negCount As Integer
        Dim Vars(GlobalSettings.FirstRowIndex) As Object
        Dim flagged, k As Integer

        ' Delay starts as the total row count and Timeout keeps that total, because Delay is
        ' overwritten with the kept-row count once the loop ends.
        input.Delay = ProcDataHelpers.GetNonEmptyRowCount()
        input.Timeout = input.Delay
        ' With no rows, a message is stored in Material and the routine returns before any array
        ' is sized, so rows stays as it was passed in.
        If input.Delay < 1 Then
            input.Material = StringTable.ReadString(1225657)
            Exit Sub
        End If
        ' The arrays are sized for every row because the kept count is not known yet; index 0 is
        ' allocated but kept rows start at 1.
        ReDim rows(input.Delay)
        AllocateEntries(0, input.Delay, rows)
        ReDim input.Labels(input.Delay)
        ReDim input.Aliases(input.Delay)
        ' Decimals counts distinct labels, Limit counts filtered-out rows, Attempts counts error
        ' rows and Threshold counts flagged rows; Path and Location collect the row numbers of the
        ' last two groups.
        input.Decimals = 0
        rowCount = 0
        input.Coefficient = 0.0
        input.Limit = 0
        input.Threshold = 0
        input.Attempts = 0
        input.Precision = 0
        input.Path = ""
        input.Location = ""
        For rowNo = 1 To input.Delay
            If Not FilterEvaluator.CanShowRow(rowNo, True) Then
                input.Limit = input.Limit + 1
            Else
                ProcDataHelpers.LoadFactorValues(rowNo, input.Interval, input.Factors, Vars, errCount)
                ' Negative values are added to the load error count, so a row with negatives goes
                ' to the same error list.
                CountNegatives(1, errCount, input.Factors, Vars, negCount)
                errCount = errCount + negCount
                If errCount <> 0 Then
                    input.Attempts = input.Attempts + 1
                    ' The first number is written with no separator; error rows 3 and 7 give "3"
                    ' followed by separator and "7".
                    If input.Attempts = 1 Then
                        input.Path = input.Path & rowNo.ToString
                    Else
                        input.Path = input.Path & StringTable.ReadString(193492) & rowNo.ToString
                    End If
                Else
                    ' The flag is reset for each row so that one row's result cannot carry into
                    ' the next.
                    flagged = 0
                    EvaluateThreshold(1, input.Sweep, input.Factors, Vars, flagged)
                    If flagged <> 0 Then
                        input.Threshold = input.Threshold + 1
                        If input.Threshold = 1 Then
                            input.Location = input.Location & rowNo.ToString
                        Else
                            input.Location = input.Location & StringTable.ReadString(193492) & rowNo.ToString
                        End If
                    Else
                        If errCount = 0 Then
                            ' rowCount packs kept rows densely, so rows(i) no longer matches the
                            ' data row number; Stage keeps the original number.
                            rowCount = rowCount + 1
                            If input.Periods > 0 Then
                                label = Trim(Vars(input.Factors(input.Periods).Var.VarNo))
                                'is vartoresp in list of x vars?
                                If Len(label) > 0 Then
                                    ' Linear search over the labels stored so far, so labels keep
                                    ' the order of their first occurrence until they are
                                    ' reordered.
                                    found = 0
                                    For labelNo = 1 To input.Decimals
                                        If label = input.Labels(labelNo) Then
                                            found = labelNo
                                            'exit loop
                                            Exit For
                                        End If
                                    Next labelNo
                                    'if not, store it and counter
                                    If found = 0 Then
                                        input.Decimals = input.Decimals + 1
                                        input.Labels(input.Decimals) = label
                                    End If
                                End If
                            Else
                                label = ""
                            End If
                            With rows(rowCount)
                                .Timestep = input.Timestep
                                .Title = label
                                ' Only Storeys 0 fills Loads; for any other value BaseValue is
                                ' left as allocated.
                                Select Case input.Storeys
                                    'limit type
                                    Case 0
                                        With .Loads 'do calcs
                                            .Timestep = input.Timestep
                                            .StartY = Vars(input.Factors(1).Var.VarNo)
                                            .CentroidY = Vars(input.Factors(2).Var.VarNo)
                                            ' For example, StartY 2 and CentroidY 5 give RangeY 3.
                                            ' A negative range stores a message naming the row and
                                            ' exits at once, leaving Delay at the full row count.
                                            .RangeY = .CentroidY - .StartY 'l - r
                                            If .RangeY < 0.0 Then input.Material = StringTable.ReadString(1230489) & rowNo.ToString & StringTable.ReadString(201514) : Exit Sub
                                            'GUB
                                            .StartZ = Vars(input.Factors(3).Var.VarNo)
                                            .CentroidZ = Vars(input.Factors(4).Var.VarNo)
                                            .RangeZ = .CentroidZ - .StartZ
                                            'GUB has neg capacity range
                                            If .RangeZ < 0.0 Then input.Material = StringTable.ReadString(1230691) & rowNo.ToString & StringTable.ReadString(201514) : Exit Sub
                                            input.Precision = input.Precision + (.CentroidY + .CentroidZ)
                                            ' The sum reduces to CentroidY + CentroidZ; for
                                            ' example 2, 3, 1, 3 gives 9. This is the same amount
                                            ' that was just added to Precision.
                                            .BaseValue = .StartY + .RangeY + .StartZ + .RangeZ
                                        End With
                                End Select
                                ' Coefficient ends as the largest BaseValue among the kept rows,
                                ' or 0 if none exceeds 0.
                                If .BaseValue > input.Coefficient Then
                                    input.Coefficient = .BaseValue
                                End If

                                ' The Sections factor's formatted value is used when it exists and
                                ' is non-empty; otherwise the row number is used.
                                If input.Sections > 0 Then
                                    .Description = ProcDataHelpers.FormatValue(Vars(input.Factors(input.Sections).Var.VarNo), input.Factors(input.Sections))
                                    If Len(.Description) <> 0 Then GoTo DescriptionDone
                                End If
                                .Description = rowNo
DescriptionDone:
                                .Stage = rowNo
                            End With
                        End If
                    End If
                End If
            End If
        Next rowNo
        ' From here on, Delay is the number of kept rows in rows(1..Delay).
        input.Delay = rowCount
        'need to have one so it can be referred to in a constraint
        If input.Decimals = 0 Then input.Decimals = 1
        'set up only if they occur in the constraints.
        'keep resp in list too
        If input.Periods > 0 Then
            ' The labels are reordered first, so the aliases built next and the indices assigned
            ' below follow the new order.
            CellClassifier.ReorderStrings(input.Factors(input.Periods).Var.VarNo, input.Decimals, input.Labels)
            For k = 1 To input.Decimals
                input.Aliases(k) = ProcDataHelpers.FormatValue(input.Labels(k), input.Factors(input.Periods))
            Next k
        End If

        ' Each kept row gets the 1-based position of its title in the reordered labels, and Index
        ' is one higher. When Periods is 0, every row gets Revision 1 and Index is not set.
        For rowNo = 1 To input.Delay
            If input.Periods > 0 Then
                For labelNo = 1 To input.Decimals
                    If input.Labels(labelNo) = rows(rowNo).Title Then
                        rows(rowNo).Revision = labelNo
                        rows(rowNo).Index = labelNo + 1
                        'exit For loop
                        Exit For
                    End If
                Next labelNo
            Else
                rows(rowNo).Revision = 1
            End If
        Next rowNo
    End Sub
    ''' <summary>
    ''' For each index from first to last inclusive, this allocates four members (0..3) with five
    ''' elements each and four-entry arrays; it has to run before rows are filled through With
    ''' rows(...).
    ''' </summary>
    Private Sub AllocateEntries(ByRef first As Integer, ByRef last As Integer, ByRef rows() As MetaDataModel.RowItem)
        Dim i As Integer

        For i = first To last
            With rows(i)
                ReDim .Members(3)

                ReDim .Members(0).Elements(4)
                ReDim .Members(1).Elements(4)
                ReDim .Members(2).Elements(4)
                ReDim .Members(3).Elements(4)
                ReDim .Constraints(3)
                ReDim .Restraints(3)
                ReDim .Pressures(3)
                ReDim .SectionList(3)
            End With
        Next i
    End Sub
    ''' <summary>
    ''' Sizes the arrays on input without Preserve, so any earlier contents are discarded.
    ''' </summary>
    Private Sub InitializeSettings(ByRef input As MetaDataModel.AnalysisInput)

        ReDim input.MaterialNames(3)
        ReDim input.Indices(10)
        ReDim input.Keywords(3)
        ReDim input.Bounds(4)

    End Sub
    ''' <summary>
    ''' The enums below give fixed integer codes; Phase and Severity start at 0, while Tier starts
    ''' at 1.
    ''' </summary>
    Private Enum Variant2
        Standard = 0
        Alternate = 1
        Extended = 2
    End Enum
    Private Enum ModeChoice
        Primary = 0
        Secondary = 1
    End Enum
    Private Enum Polarity
        Negative = 0
        Positive = 1
    End Enum
    Private Enum StatusFlag
        Disabled = 0
        Enabled = 1
    End Enum
    Private Enum ToggleState
        Off = 0
        [On] = 1
    End Enum
    Private Enum Phase
        Initial = 0
        Secondary = 1
        Primary = 2
        Rising = 3
        Falling = 4
    End Enum
    Private Enum Severity
        Unknown = 0
        Low = 1
        Medium = 2
        High = 3
        Severe = 4
        Extreme = 5
    End Enum
    Private Enum Tier
        Low = 1
        Medium = 2
        High = 3
    End Enum
End Class
End Namespace
