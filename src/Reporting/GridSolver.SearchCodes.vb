' Removes code entries one at a time from a fitted model and then attributes the change in a model
' quantity to groups of codes. SearchCodes first calls SweepPivot on every index. It then
' repeatedly trials each eligible entry, removes the one whose trial changes DoubleMatrix3(Int60,
' ColumnAnchor) least relative to Double66, and adjusts the counters of two derived codes.
' ComputeSums restores DoubleMatrix3 from DoubleMatrix4 and sweeps the surviving entries in order.
' It adds each step's drop into a bucket chosen by the code's characters and keeps a copy of the
' result in BackupMatrix.
Namespace Reporting
Partial Friend NotInheritable Class GridSolver

    Private Sub SearchCodes()
        ' Each index gets one SweepPivot call before the baseline values are read.
        For IndexCursor = 1 To Dimension
            SweepPivot()
        Next IndexCursor
        ChartHelpers.PollForCancel()
        ' Double66 is the divisor for every candidate score, and Double52 is the value that
        ' candidates are compared against.
        Double66 = DoubleMatrix4(Int60, ColumnAnchor)
        Double52 = DoubleMatrix3(Int60, ColumnAnchor)
        ' Int48 counts the entries still in; a removal happens only while it is above 1, so with
        ' Dimension 3 at most two entries are removed.
        Int48 = Dimension
SearchRound:
        ChartHelpers.PollForCancel()
        BestValue = Double67
        BestIndex = 0
        For IndexCursor = 1 To Dimension
            ' An entry is a candidate only when Flags is 1 and its IntArray8 counter is exactly
            ' zero, so removed entries (-1) and decremented ones are skipped.
            If Flags(IndexCursor) = 1 And
                IntArray8(IndexCursor) = 0 Then
                SweepPivot()
                ' The score is the relative change of the tracked value, read between two
                ' SweepPivot calls on the same index. For example, with Double52 = 10, a trial
                ' value of 10.5 and Double66 = 50, the score is 0.01.
                Candidate = Math.Abs(DoubleMatrix3(Int60, ColumnAnchor) - Double52) / Double66
                If Candidate < BestValue Then
                    BestValue = Candidate
                    BestIndex = IndexCursor
                End If
                SweepPivot()
                CurrentEntry = Codes(IndexCursor)
                ResolveCodeText(CurrentEntry, CurrentToken, Scratch)
            End If
        Next
        ' BestIndex stays 0 when no candidate scored below Double67, which ends the search.
        If BestIndex <> 0 Then
            CurrentEntry = Codes(BestIndex)
            ResolveCodeText(CurrentEntry, CurrentToken, Scratch)
            If Int48 > 1 Then
                If BestValue <= Double67 Then
                    IndexCursor = BestIndex
                    SweepPivot()
                    Int48 = Int48 - 1
                    ' The baseline moves to the value after the permanent removal, so later scores
                    ' measure change from this new state.
                    Double52 = DoubleMatrix3(Int60, ColumnAnchor)
                    ' Setting the counter to -1 keeps this entry out of later rounds and makes
                    ' ComputeSums skip it.
                    IntArray8(BestIndex) = -1
                    CurrentEntry = Codes(BestIndex)
                    CharOne = Mid(CurrentEntry, 1, 1)
                    CharThree = Mid(CurrentEntry, 3, 1)
                    CharTwo = Mid(CurrentEntry, 2, 1)
                    CharFour = Mid(CurrentEntry, 4, 1)
                    ' The two patterns lower the fourth or the second character by one, so the
                    ' entry "1213" gives PatternA "1212" and PatternB "1113".
                    CharFourShifted = Chr(Asc(CharFour) - 1)
                    PatternA = CharOne & CharTwo & CharThree & CharFourShifted
                    ' A lowered character that equals this table string is replaced with a fixed
                    ' table suffix instead of being kept.
                    If Mid(PatternA, 4, 1) = StringTable.ReadString(5922) Then PatternA = Mid(PatternA, 1, 2) & StringTable.ReadString(1366105)
                    PatternB = CharOne & Chr(Asc(CharTwo) - 1) & CharThree & CharFour
                    If Mid(PatternB, 2, 1) = StringTable.ReadString(5922) Then PatternB = Mid(PatternB, 3, 2) & StringTable.ReadString(1366105)
                    FlagA = 0
                    FlagB = 0
                    For Int42 = 1 To Dimension
                        If PatternA = Codes(Int42) Then
                            FlagA = 1
                            ' Each code that matches a pattern has its counter lowered by one,
                            ' which changes whether it can be a candidate.
                            IntArray8(Int42) = IntArray8(Int42) - 1
                        End If
                        If PatternB = Codes(Int42) Then
                            FlagB = 1
                            IntArray8(Int42) = IntArray8(Int42) - 1
                        End If
                        ' The scan stops once both patterns have matched, so later duplicate codes
                        ' are not decremented.
                        If (FlagA + FlagB) = 2 Then GoTo SearchRound
                    Next Int42
                    ' Every removal starts a new round, so the loop ends only when a round removes
                    ' nothing.
                    GoTo SearchRound
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' DoubleMatrix3 is rebuilt from DoubleMatrix4 over the upper triangle before any sweeps, which
    ''' undoes the state left by SearchCodes.
    ''' </summary>
    Private Sub ComputeSums()
        For Int54 = 1 To Int61
            For ColumnCursor = Int54 To Int61
                MatrixPrintHelpers.MapTriangularIndex(Int54, ColumnCursor, Int52, ColumnIndex)
                DoubleMatrix3(Int52, ColumnIndex) = DoubleMatrix4(Int52, ColumnIndex)
            Next ColumnCursor
        Next Int54
        ReDim Flags(Dimension + 1)
        ReDim DoubleArray2(Dimension)
        ReDim DoubleArray3(Capacity)
        ActiveCount = 0
        DoubleArray2(0) = DoubleMatrix4(Int60, ColumnAnchor)
        Double49 = DoubleMatrix4(Int60, ColumnAnchor)
        Double48 = 0.0#
        Double47 = 0.0#
        Double46 = 0.0#
        Double45 = 0.0#
        Double44 = 0.0#
        Double43 = 0.0#
        Double42 = 0.0#
        Double41 = 0.0#
        Double40 = 0.0#
        Double39 = 0.0#
        CountHeadTerms = 0.0#
        CountSingleStep = 0.0#
        CountDoubleStep = 0.0#
        CountOtherSteps = 0.0#
        CountEleven = 0.0#
        CountTwelve = 0.0#
        CountThirteen = 0.0#
        CountOtherMixed = 0.0#
        CountTwentyTwo = 0.0#
        CountThirtyThree = 0.0#
        For IndexCursor = 1 To Dimension
            If Math.Abs(DoubleArray21(IndexCursor)) < GlobalSettings.ChartScale Then DoubleArray21(IndexCursor) = 0.0#
            If (IntArray8(IndexCursor) > -1) Then
                SweepPivot()
                ' The sweeps accumulate, so each Delta is the drop caused by this entry after all
                ' earlier surviving entries. For example, 12 followed by 9 gives a Delta of 3.
                Delta = Double49 - DoubleMatrix3(Int60, ColumnAnchor)
                DoubleArray2(IndexCursor) = Delta
                ' This test is not on the absolute value, so negative drops are also stored as
                ' zero.
                If Delta < GlobalSettings.ChartScale Then DoubleArray2(IndexCursor) = 0.0#
                CurrentCode = Codes(IndexCursor)
                ' The first character picks the group. Otherwise, if the third character matches
                ' the table string, the first and second digits are used. In all other cases the
                ' key is built from the second and fourth characters.
                If (Left(CurrentCode, 1) = StringTable.ReadString(306732)) Then
                    Double48 = Double48 + Delta
                    CountHeadTerms = CountHeadTerms + 1
                ElseIf (Mid(CurrentCode, 3, 1) = StringTable.ReadString(5922)) Then
                    FirstDigit = CInt(Val(Mid(CurrentCode, 1, 1)))
                    Int37 = CInt(Val(Mid(CurrentCode, 2, 1)))
                    Select Case Int37
                        Case 1
                            DoubleArray3(FirstDigit) = DoubleArray21(IndexCursor)
                            Double47 = Double47 + Delta
                            CountSingleStep = CountSingleStep + 1
                        Case 2
                            Double46 = Double46 + Delta
                            CountDoubleStep = CountDoubleStep + 1
                        Case Else
                            Double45 = Double45 + Delta
                            CountOtherSteps = CountOtherSteps + 1
                    End Select
                Else
                    ' For "1213" the key is 10*2 + 3 = 23, which goes to the mixed bucket. Keys
                    ' that are not listed, such as 14, add nothing to any bucket.
                    Int37 = CInt(10 * Val(Mid(CurrentCode, 2, 1)) + Val(Mid(CurrentCode, 4, 1)))
                    Select Case Int37
                        Case 11
                            Double44 = Double44 + Delta
                            CountEleven = CountEleven + 1
                        Case 22
                            Double40 = Double40 + Delta
                            CountTwentyTwo = CountTwentyTwo + 1
                        Case 33
                            Double39 = Double39 + Delta
                            CountThirtyThree = CountThirtyThree + 1
                        Case 12, 21
                            Double43 = Double43 + Delta
                            CountTwelve = CountTwelve + 1
                        Case 13, 31
                            Double42 = Double42 + Delta
                            CountThirteen = CountThirteen + 1
                        Case 23, 32
                            Double41 = Double41 + Delta
                            CountOtherMixed = CountOtherMixed + 1
                    End Select
                End If
                ' The tracked value is carried forward so that the next Delta is incremental.
                Double49 = DoubleMatrix3(Int60, ColumnAnchor)
            End If
        Next

        ChartHelpers.PollForCancel()

        For Int54 = 1 To Int61
            For ColumnCursor = Int54 To Int61
                MatrixPrintHelpers.MapTriangularIndex(Int54, ColumnCursor, Int52, ColumnIndex)
                ' Entries below ChartScale in absolute value are zeroed before being copied into
                ' BackupMatrix.
                If Math.Abs(DoubleMatrix3(Int52, ColumnIndex)) < GlobalSettings.ChartScale Then DoubleMatrix3(Int52, ColumnIndex) = 0.0#
                BackupMatrix(Int52, ColumnIndex) = DoubleMatrix3(Int52, ColumnIndex)
            Next ColumnCursor
        Next Int54

        ChartHelpers.PollForCancel()

        ReDim DoubleArray10(Int61)
        DoubleArray10(Int61) = DoubleMatrix3(Int60, ColumnAnchor)
        Double64 = DoubleMatrix3(Int60, ColumnAnchor)
        If (Double64 < GlobalSettings.ChartScale) Then Double64 = 0.0#
    End Sub
    ''' <summary>
    ''' Sets Int43 to 1 when String17 equals one of Codes(1) through Codes(Int47), and to 0
    ''' otherwise; the search bound is Int47, not Dimension.
    ''' </summary>
    Private Sub ContainsCode()
        Int43 = 0
        For Int42 = 1 To Int47
            If String17 = Codes(Int42) Then
                Int43 = 1
                Exit For
            End If
        Next Int42
    End Sub

End Class
End Namespace
