' Builds the list of variable codes in Codes, then counts in IntArray8 how often each code is
' reached by lowering one level of a two-index code. The list is filled in stages: numbered extra
' codes, one code per index, diagonal codes gated by IntCube1(n, n, 1), then pair codes for each
' distinct index pair whose IntCube1 entries, mapped through MapIndexToCoordinates, meet level
' thresholds. Each pair candidate is staged in String17 and appended only when Int43 is zero after
' ContainsCode, and ChartHelpers.PollForCancel runs between stages. Int47 is the running count of
' filled slots, and DoubleMatrix1 is cleared at the end unless a range check sets _errorMessage
' and exits first.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.math

Namespace Reporting
Partial Friend NotInheritable Class GridSolver

    ''' <summary>
    ''' Codes is filled from slot 1, with slot 0 left unused, and Int47 always points at the last
    ''' filled slot.
    ''' </summary>
    Private Sub Generate()

        'first record all definites
        ReDim Codes(Max(130, _extraCount + 3 * Capacity + 9 * Capacity * Capacity))
        Int47 = 0
        If (_extraCount > 0) Then
            For Int102 = 1 To _extraCount
                Int47 = Int47 + 1
                ' Each extra code is a fixed prefix followed by the counter, so the third one is
                ' the prefix plus "3".
                Codes(Int47) = StringTable.ReadString(306732) & Format(Int102, "")
            Next
        End If
        For Int54 = 1 To Capacity
            Int47 = Int47 + 1
            ' Chr(48 + n) turns index n into its digit character, so 3 gives "3", which is what
            ' Val reads back in the parsing pass; one code is added for every index regardless of
            ' IntCube1.
            Codes(Int47) = Chr(48 + Int54) & StringTable.ReadString(6104)
        Next
        'enumerate all definites
        For Int54 = 1 To Capacity
            ' Diagonal entries IntCube1(n, n, 1) act as per-index levels. A value of 2 or more
            ' adds this code, and 3 or more also adds the code in the next loop, so these two
            ' loops are cumulative.
            If (IntCube1(Int54, Int54, 1) >= 2) Then
                'remember that a definite is an element on the principle diagonal.
                Int47 = Int47 + 1
                Codes(Int47) = Chr(48 + Int54) & StringTable.ReadString(6155)
            End If
        Next
        'enumerate all triple indefinites
        For Int54 = 1 To Capacity
            If (IntCube1(Int54, Int54, 1) >= 3) Then
                Int47 = Int47 + 1
                Codes(Int47) = Chr(48 + Int54) & StringTable.ReadString(6175)
            End If
        Next
        'enumerate doubles time singles
        'first frame of double indefinites
        For Int54 = 1 To Capacity
            ' Starting ColumnCursor at Int54 and skipping equality visits each unordered pair
            ' once, with the smaller index first.
            For ColumnCursor = Int54 To Capacity
                If (CDbl(Int54) <> CDbl(ColumnCursor)) Then
                    'type 1: double-single with 1
                    Int71 = IntCube1(Int54, ColumnCursor, 0)
                    For Int46 = 1 To Int71
                        ' MapIndexToCoordinates fills Int45 and Int44 from the entry, and each
                        ' stage below compares them against different minimum levels.
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int45, Int44)
                        If (Int45 >= 1 And Int44 >= 1) Then
                            String17 = Chr(48 + Int54) & StringTable.ReadString(28406) & Chr(48 + ColumnCursor) & StringTable.ReadString(28406)
                            ' String17 must be set before ContainsCode runs, and the candidate is
                            ' kept only when Int43 comes back zero, so several entries of the same
                            ' pair append a code once.
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                    Next
                End If
            Next
        Next
        ChartHelpers.PollForCancel()
        'second frame of double indefinites
        For Int54 = 1 To Capacity
            ' This stage walks every ordered pair because the two asymmetric combinations depend
            ' on which index got which coordinate; the branches still put the smaller index first,
            ' so each code has a single spelling.
            For ColumnCursor = 1 To Capacity
                If (CDbl(Int54) <> CDbl(ColumnCursor)) Then
                    Int71 = IntCube1(Int54, ColumnCursor, 0)
                    For Int46 = 1 To Int71
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int45, Int44)
                        ' Int45 goes with Int54 and Int44 goes with ColumnCursor. For example,
                        ' Int54 = 3, ColumnCursor = 1, Int45 = 1 and Int44 = 2 takes the Else
                        ' branch and builds "1", the second-level suffix, "3", then the
                        ' first-level suffix.
                        If (Int45 >= 1 And Int44 >= 2) Then
                            If (CDbl(Int54) < CDbl(ColumnCursor)) Then
                                String17 = Chr(48 + Int54) & StringTable.ReadString(28406) & Chr(48 + ColumnCursor) & StringTable.ReadString(20632)
                            Else
                                String17 = Chr(48 + ColumnCursor) & StringTable.ReadString(20632) & Chr(48 + Int54) & StringTable.ReadString(28406)
                            End If
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                        ' This is the mirror case with the coordinate roles swapped; both checks
                        ' can pass for one entry, which adds two codes.
                        If (Int45 >= 2 And Int44 >= 1) Then
                            If (CDbl(Int54) < CDbl(ColumnCursor)) Then
                                String17 = Chr(48 + Int54) & StringTable.ReadString(20632) & Chr(48 + ColumnCursor) & StringTable.ReadString(28406)
                            Else
                                String17 = Chr(48 + ColumnCursor) & StringTable.ReadString(28406) & Chr(48 + Int54) & StringTable.ReadString(20632)
                            End If
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                    Next
                End If
            Next
        Next
        For Int54 = 1 To Capacity
            ' Both coordinates need level 2 or more here and the combination is symmetric, so only
            ' the upper triangle is scanned.
            For ColumnCursor = Int54 To Capacity
                If (CDbl(Int54) <> CDbl(ColumnCursor)) Then
                    Int71 = IntCube1(Int54, ColumnCursor, 0)
                    For Int46 = 1 To Int71
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int45, Int44)
                        If (Int45 >= 2 And Int44 >= 2) Then
                            String17 = Chr(48 + Int54) & StringTable.ReadString(20632) & Chr(48 + ColumnCursor) & StringTable.ReadString(20632)
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                    Next
                End If
            Next
        Next
        ChartHelpers.PollForCancel()
        'consider triple singles
        For Int54 = 1 To Capacity
            For ColumnCursor = 1 To Capacity
                If (CDbl(Int54) <> CDbl(ColumnCursor)) Then
                    Int71 = IntCube1(Int54, ColumnCursor, 0)
                    For Int46 = 1 To Int71
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int45, Int44)
                        ' This uses the same ordering scheme as the earlier asymmetric stage, with
                        ' the third-level suffix in place of the second-level one.
                        If (Int45 >= 1 And Int44 >= 3) Then
                            If (CDbl(Int54) < CDbl(ColumnCursor)) Then
                                String17 = Chr(48 + Int54) & StringTable.ReadString(28406) & Chr(48 + ColumnCursor) & StringTable.ReadString(20638)
                            Else
                                String17 = Chr(48 + ColumnCursor) & StringTable.ReadString(20638) & Chr(48 + Int54) & StringTable.ReadString(28406)
                            End If
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                        If (Int45 >= 3 And Int44 >= 1) Then
                            If (CDbl(Int54) < CDbl(ColumnCursor)) Then
                                String17 = Chr(48 + Int54) & StringTable.ReadString(20638) & Chr(48 + ColumnCursor) & StringTable.ReadString(28406)
                            Else
                                String17 = Chr(48 + ColumnCursor) & StringTable.ReadString(28406) & Chr(48 + Int54) & StringTable.ReadString(20638)
                            End If
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                    Next
                End If
            Next
        Next
        ChartHelpers.PollForCancel()
        'double triple singles
        For Int54 = 1 To Capacity
            For ColumnCursor = 1 To Capacity
                If (CDbl(Int54) <> CDbl(ColumnCursor)) Then
                    Int71 = IntCube1(Int54, ColumnCursor, 0)
                    For Int46 = 1 To Int71
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int45, Int44)
                        ' Mixed second and third levels, split by which index carries which level,
                        ' as in the stage above.
                        If (Int45 >= 2 And Int44 >= 3) Then
                            If (CDbl(Int54) < CDbl(ColumnCursor)) Then
                                String17 = Chr(48 + Int54) & StringTable.ReadString(20632) & Chr(48 + ColumnCursor) & StringTable.ReadString(20638)
                            Else
                                String17 = Chr(48 + ColumnCursor) & StringTable.ReadString(20638) & Chr(48 + Int54) & StringTable.ReadString(20632)
                            End If
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                        If (Int45 >= 3 And Int44 >= 2) Then
                            If (CDbl(Int54) < CDbl(ColumnCursor)) Then
                                String17 = Chr(48 + Int54) & StringTable.ReadString(20638) & Chr(48 + ColumnCursor) & StringTable.ReadString(20632)
                            Else
                                String17 = Chr(48 + ColumnCursor) & StringTable.ReadString(20632) & Chr(48 + Int54) & StringTable.ReadString(20638)
                            End If
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                    Next
                End If
            Next
        Next
        'triple-triple indefinities
        For Int54 = 1 To Capacity
            For ColumnCursor = Int54 To Capacity
                If (CDbl(Int54) <> CDbl(ColumnCursor)) Then
                    Int71 = IntCube1(Int54, ColumnCursor, 0)
                    For Int46 = 1 To Int71
                        MapIndexToCoordinates(IntCube1(Int54, ColumnCursor, Int46), Int45, Int44)
                        ' Both coordinates must reach 3 or more; as a symmetric case it again
                        ' scans only pairs with Int54 below ColumnCursor.
                        If (Int45 >= 3 And Int44 >= 3) Then
                            String17 = Chr(48 + Int54) & StringTable.ReadString(20638) & Chr(48 + ColumnCursor) & StringTable.ReadString(20638)
                            ContainsCode()
                            If (Int43 = 0) Then
                                Int47 = Int47 + 1
                                Codes(Int47) = String17
                            End If
                        End If
                    Next
                End If
            Next
        Next
        ChartHelpers.PollForCancel()
        'all conceivable elements in the variable set are now in str().
        'replace all multiple single indefinites for multiple double indefinites.
        Int63 = Int47
        ' The fresh ReDim zeroes every counter; counters line up with Codes slots 1 to Int63.
        ReDim IntArray8(Int63 + 1)
        For _cellCounter = 1 To Int63
            String17 = Codes(_cellCounter)
            'for each variable such as 1224: look for appearance of 1224 in str() array.
            If (Len(String17) = 4) Then
                CharOne = Mid(String17, 1, 1)
                CharThree = Mid(String17, 3, 1)
                CharTwo = Mid(String17, 2, 1)
                CharFour = Mid(String17, 4, 1)
                ' FlagA and FlagB briefly hold the two level digits and are then reused as found
                ' flags.
                FlagA = CInt(Val(CharTwo))
                FlagB = CInt(Val(CharFour))
                Int54 = CInt(Val(CharOne))
                ColumnCursor = CInt(Val(CharThree))
                'consider the restrictions postulated on the sample space :
                'is the first of the two indices greater than the respective
                'greatest possible value ?
                If (DoubleMatrix1(Int54, 0) < FlagA + 1) Then
                    _errorMessage = GlobalSettings.UpdateMessages(450) & StringTable.ReadString(50523) & Chr(64 + Int54) & StringTable.ReadString(1365995) & DoubleMatrix1(Int54, 0) & StringTable.ReadString(1366014) & DoubleMatrix1(Int54, 0) - 1 & StringTable.ReadString(201514)
                    Exit Sub
                ElseIf (ColumnCursor > 0 And DoubleMatrix1(ColumnCursor, 0) < FlagB + 1) Then
                    _errorMessage = GlobalSettings.UpdateMessages(450) & StringTable.ReadString(50523) & Chr(64 + ColumnCursor) & StringTable.ReadString(1365995) & DoubleMatrix1(ColumnCursor, 0) & StringTable.ReadString(1366014) & DoubleMatrix1(ColumnCursor, 0) - 1 & StringTable.ReadString(201514)
                    Exit Sub
                End If
                ' PatternA lowers the second level by one character code, so "1232" becomes
                ' "1231". When the lowered character matches the marker string, the pattern is cut
                ' to its first two characters plus a replacement string.
                PatternA = CharOne & CharTwo & CharThree & Chr(Asc(CharFour) - 1)
                If (Mid(PatternA, 4, 1) = StringTable.ReadString(5922)) Then
                    PatternA = Mid(PatternA, 1, 2) & StringTable.ReadString(1366105)
                End If
                ' PatternB lowers the first level the same way; when that hits the marker, the
                ' second index and its level are kept instead.
                PatternB = CharOne & Chr(Asc(CharTwo) - 1) & CharThree & CharFour
                If (Mid(PatternB, 2, 1) = StringTable.ReadString(5922)) Then
                    PatternB = Mid(PatternB, 3, 2) & StringTable.ReadString(1366105)
                End If
                FlagA = 0
                FlagB = 0
                ' Every slot equal to a pattern has its counter raised, and a slot equal to both
                ' is raised twice. The loop stops once both patterns have been seen; until then,
                ' repeated matches of one pattern keep counting.
                For Int42 = 1 To Int63
                    If (PatternA = Codes(Int42)) Then
                        FlagA = 1
                        IntArray8(Int42) = IntArray8(Int42) + 1
                    End If
                    If (PatternB = Codes(Int42)) Then
                        IntArray8(Int42) = IntArray8(Int42) + 1
                        FlagB = 1
                    End If
                    If (FlagA + FlagB = 2) Then Exit For
                Next
            End If
        Next
        ' DoubleMatrix1 is cut to the single slot (0, 0) only after every code has passed the
        ' range checks.
        ReDim DoubleMatrix1(0, 0)
    End Sub

End Class
End Namespace
