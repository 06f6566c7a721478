' Part of GridSolver that checks a triangular table of codes and writes a block of sample rows to
' the report. Validate expands the codes in IntArray9 into per-pair entry lists in IntCube1, then
' tests each entry against the diagonal values of its row and column, setting _errorMessage and
' stopping at the first failure. WriteSampleRows emits header cells once, then one row per sample,
' and finally applies a keep-together layout to the block through AutoReportModule. All state is
' shared through class fields, so IntArray9, Capacity and the sample arrays must be filled before
' these run.
Namespace Reporting

    Partial Friend NotInheritable Class GridSolver

        ''' <summary>
        ''' Builds IntCube1 so that slot 0 of a cell holds an entry count and slots 1 to 3 hold the
        ''' entries, then checks each entry.
        ''' </summary>
        Private Sub Validate()
            ' The counter indexes IntArray9 in upper-triangle order: (1,1) is 1, (1,2) is 2,
            ' through (6,6) at 21.
            _cellCounter = 0
            ' Redimensioning clears the cube, so cells skipped below keep a count of zero and
            ' produce no checks later.
            ReDim IntCube1(6, 6, 3)
            For Int54 = 1 To 6
                For ColumnCursor = Int54 To 6

                    ' The counter advances even for cells beyond Capacity, so each IntArray9
                    ' position always maps to the same cell of the full 6 by 6 triangle.
                    _cellCounter = _cellCounter + 1
                    If (Int54 <= Capacity And ColumnCursor <= Capacity) Then

                        ' A diagonal cell stores its raw value as its single entry. The second
                        ' pass reads these values back as the limits for that row and column.
                        If (Int54 = ColumnCursor) Then

                            IntCube1(Int54, Int54, 1) = IntArray9(_cellCounter)
                            IntCube1(Int54, Int54, 0) = 1

                        Else

                            ' Each code from 1 to 19 expands to one to three entries. For example,
                            ' code 7 gives count 2 with entries 3 and 5. Any other code, including
                            ' 0, leaves the cell empty.
                            Select Case IntArray9(_cellCounter)
                                Case 1
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    ' The count is mirrored into the transposed cell, but the
                                    ' entries are stored only in the upper-triangle cell that the
                                    ' second pass reads.
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 1
                                Case 2
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 2
                                Case 3
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 3
                                Case 4
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 2
                                    IntCube1(Int54, ColumnCursor, 2) = 3
                                Case 5
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 4
                                Case 6
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 5
                                Case 7
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 3
                                    IntCube1(Int54, ColumnCursor, 2) = 5
                                Case 8
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 4
                                    IntCube1(Int54, ColumnCursor, 2) = 5
                                Case 9
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 6
                                Case 10
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 2
                                    IntCube1(Int54, ColumnCursor, 2) = 6
                                Case 11
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 4
                                    IntCube1(Int54, ColumnCursor, 2) = 6
                                Case 12
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 5
                                    IntCube1(Int54, ColumnCursor, 2) = 6
                                Case 13
                                    ' Code 13 is the only code that fills all three entry slots.
                                    IntCube1(Int54, ColumnCursor, 0) = 3
                                    IntCube1(ColumnCursor, Int54, 0) = 3
                                    IntCube1(Int54, ColumnCursor, 1) = 4
                                    IntCube1(Int54, ColumnCursor, 2) = 5
                                    IntCube1(Int54, ColumnCursor, 3) = 6
                                Case 14
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 7
                                Case 15
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 6
                                    IntCube1(Int54, ColumnCursor, 2) = 7
                                Case 16
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 8
                                Case 17
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 5
                                    IntCube1(Int54, ColumnCursor, 2) = 8
                                Case 18
                                    IntCube1(Int54, ColumnCursor, 0) = 2
                                    IntCube1(ColumnCursor, Int54, 0) = 2
                                    IntCube1(Int54, ColumnCursor, 1) = 7
                                    IntCube1(Int54, ColumnCursor, 2) = 8
                                Case 19
                                    IntCube1(Int54, ColumnCursor, 0) = 1
                                    IntCube1(ColumnCursor, Int54, 0) = 1
                                    IntCube1(Int54, ColumnCursor, 1) = 9
                            End Select
                        End If
                    End If
                Next ColumnCursor
            Next Int54


            ' The second pass covers only the pairs within Capacity, which are the same cells the
            ' first pass filled.
            For Int54 = 1 To Capacity
                For ColumnCursor = Int54 To Capacity
                    ' Int45 is the diagonal value of the row and Int44 the diagonal value of the
                    ' column. These are the limits that the entries must not exceed.
                    Int45 = IntCube1(Int54, Int54, 1)
                    Int44 = IntCube1(ColumnCursor, ColumnCursor, 1)
                    ' A zero count skips the inner loop, so empty pairs always pass.
                    Int71 = IntCube1(Int54, ColumnCursor, 0)

                    For Int46 = 1 To Int71

                        ' Each entry is turned into the two values compared below, one checked
                        ' against the row limit and one against the column limit.
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int50, Int49)

                        If (Int45 < Int50) Then
                            ' The failing row is named by letter: Chr(64 + 1) is "A" and Chr(64 +
                            ' 3) is "C". Returning here reports only the first failure and leaves
                            ' _errorMessage untouched when every entry passes.
                            _errorMessage = _messages(26) & StringTable.ReadString(50523) &
                                Chr(64 + Int54) & _messages(27)
                            Return
                        Else

                            ' The column check runs only after the row check has passed for the
                            ' same entry.
                            If (Int44 < Int49) Then
                                _errorMessage = _messages(26) & StringTable.ReadString(50523) &
                                    Chr(64 + ColumnCursor) & _messages(27)
                                Return
                            End If
                        End If
                    Next Int46
                Next ColumnCursor
            Next Int54

        End Sub

        ''' <summary>
        ''' Sets the report title, then writes the column headers, with the second one chosen from
        ''' StringArray11 by Int106.
        ''' </summary>
        Private Sub WriteHeaders()
            AutoReportModule.SetReportTitleOnly(_messages(82), 0, HeType1)
            AutoReportModule.Invoke(_messages(83), 0, StringArray11(Int106), 0, _messages(84), 0, _messages(85), 0, HeType1)
        End Sub

        ''' <summary>
        ''' Writes one report row per sample, for Int66 rows in all, reading column values from
        ''' IntArray5 and DoubleArray7 to DoubleArray9.
        ''' </summary>
        Private Sub WriteSampleRows()
            ' When the row count exceeds GlobalSettings.DefaultRowHeight, nothing is written,
            ' including headers and layout.
            If Int66 > GlobalSettings.DefaultRowHeight Then
                Return
            End If
            ' Int18 counts the rows written so far. WriteHeaders runs only when it reaches 1,
            ' which puts the headers before the first row.
            Int18 = 0
            For Int75 = 1 To Int66
                ' Every 1000th row polls for cancellation and logs the row number to the notes
                ' box. For example, 2500 rows give two progress lines.
                If Int75 Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1366283) & CStr(Int75))
                End If
                Int18 = Int18 + 1
                If Int18 = 1 Then
                    WriteHeaders()
                End If
                ' The array is recreated for each row, so any column skipped below stays Nothing
                ' and is not carried over from the previous row. Index 0 is not used.
                ReDim ObjectArray3(4)
                ObjectArray3(1) = Format(IntArray5(Int75), "")
                ' A value of -1.7E+308 marks a missing value, and its cell is left blank instead
                ' of being formatted.
                If DoubleArray7(Int75) <> -1.7E+308 Then
                    ObjectArray3(2) = ListSamples.FormatNumberValue(DoubleArray7(Int75), String27)
                End If
                If DoubleArray8(Int75) <> -1.7E+308 Then
                    ObjectArray3(3) = ListSamples.FormatNumberValue(DoubleArray8(Int75), String27)
                End If
                If DoubleArray9(Int75) <> -1.7E+308 Then
                    ObjectArray3(4) = ListSamples.FormatNumberValue(DoubleArray9(Int75), String27)
                End If
                ' The first column is passed with precision 0 and the three numeric columns with
                ' ValuePrecision.
                AutoReportModule.AppendValues(ObjectArray3(1), 0, ObjectArray3(2), ValuePrecision, ObjectArray3(3), ValuePrecision, ObjectArray3(4), ValuePrecision, HeType1, "", 0)
            Next Int75
            ' This runs after the loop even when Int66 is 0, in which case no headers or rows have
            ' been written.
            AutoReportModule.ApplyKeepTogetherLayout(HeType1, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
