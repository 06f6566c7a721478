' Expands a keyword shorthand in Prefix into explicit factor-letter terms, parses Prefix into
' TermStrings, and works out which TermNames entries those terms cover and the error term's
' remaining TermDF. The steps run in a fixed order: optional expansion, splitting on the
' separator, an optional trim and containment check when Passes is nonzero, then marking and
' subtraction. Failures leave early through _errorMessage or Alignment, so Markers and
' TermDF(ErrorTerm) are refreshed only when every earlier step succeeds. Fields such as Height,
' Digits, Checks and Marks serve as loop counters and are overwritten repeatedly.
Namespace Reporting
    Partial Friend NotInheritable Class CompatibilitySolver

        Private Sub Solve()
            ' When Prefix matches one of four keyword texts, it is replaced by every letter
            ' combination of one fixed size, each followed by the separator. Having too few
            ' factors for that size sets _errorMessage and returns before Alignment or any later
            ' state is touched.
            If Prefix = StringTable.ReadString(28406) & _messages(52) Then
                If FactorCount < 1 Then
                    _errorMessage = _messages(56)
                    Exit Sub
                End If
                Prefix = ""
                ' Chr(n + 64) maps 1 to A, so FactorCount 3 yields A, B and C.
                For _rowIndex = 1 To FactorCount
                    Prefix = Prefix & Chr(_rowIndex + 64) & StringTable.ReadString(37484)
                Next
            ElseIf Prefix = StringTable.ReadString(20632) & _messages(52) Then
                If FactorCount < 2 Then
                    _errorMessage = _messages(57)
                    Exit Sub
                End If
                Prefix = ""
                For _rowIndex = 1 To FactorCount - 1
                    ' Starting each inner index above the outer one produces each pair once, in
                    ' ascending letter order: FactorCount 3 yields AB, AC and BC.
                    For Height = _rowIndex + 1 To FactorCount
                        Prefix = Prefix & Chr(_rowIndex + 64) & Chr(Height + 64) & StringTable.ReadString(37484)
                    Next
                Next
            ElseIf Prefix = StringTable.ReadString(20638) & _messages(52) Then
                If FactorCount < 3 Then
                    _errorMessage = _messages(58)
                    Exit Sub
                End If
                Prefix = ""
                For _rowIndex = 1 To FactorCount - 2
                    For Height = _rowIndex + 1 To FactorCount - 1
                        ' The same nesting extends to triples: FactorCount 4 yields ABC, ABD, ACD
                        ' and BCD.
                        For Checks = Height + 1 To FactorCount
                            Prefix = Prefix & Chr(_rowIndex + 64) & Chr(Height + 64) & Chr(Checks + 64) & StringTable.ReadString(37484)
                        Next
                    Next
                Next
            ElseIf Prefix = StringTable.ReadString(28409) & _messages(52) Then
                ' Prefix is cleared before the factor check in this branch, so with fewer than
                ' four factors it returns with Prefix empty, unlike the other three branches.
                Prefix = ""
                If FactorCount < 4 Then
                    _errorMessage = _messages(59)
                    Exit Sub
                End If
                For _rowIndex = 1 To FactorCount - 3
                    For Height = _rowIndex + 1 To FactorCount - 2
                        For Checks = Height + 1 To FactorCount - 1
                            For MaxDepth = Checks + 1 To FactorCount
                                Prefix = Prefix & Chr(_rowIndex + 64) & Chr(Height + 64) & Chr(Checks + 64) & Chr(MaxDepth + 64) & StringTable.ReadString(37484)
                            Next
                        Next
                    Next
                Next
            End If
            ' The generators leave a trailing separator, and dropping it keeps the last term from
            ' coming out empty.
            If Right(Prefix, 1) = StringTable.ReadString(37484) Then
                Prefix = Left(Prefix, Len(Prefix) - 1)
            End If
            ' Alignment reports the outcome: 0 when parsing and checks pass, 1 for an out-of-range
            ' character, and 2 when one term's letters all appear in another.
            Alignment = 0
            Digits = Len(Prefix)
            Height = 0
            ' Separators are counted only between the first and last characters, so terms =
            ' separators + 1. Two inner separators give a TermCount of 3.
            For _rowIndex = 2 To Digits - 1
                If Mid(Prefix, _rowIndex, 1) = StringTable.ReadString(37484) Then
                    Height = Height + 1
                End If
            Next
            TermCount = Height + 1
            ' Index 0 stays unused, and terms fill 1 to TermCount.
            ReDim TermStrings(TermCount)
            Height = 1
            ' This is the highest letter allowed. FactorCount 4 gives "D", and Chr(n + 64) maps 1 to
            ' "A".
            Notes = Chr(64 + FactorCount)
            ' Each separator moves to the next term slot. Any other character must lie between the
            ' lower-bound text and Notes, or parsing stops with Alignment 1, leaving TermStrings
            ' partly filled and Markers unchanged.
            For _rowIndex = 1 To Digits
                Tag = Mid(Prefix, _rowIndex, 1)
                If Tag = StringTable.ReadString(37484) Then
                    Height = Height + 1
                ElseIf Tag >= StringTable.ReadString(2962) And Tag <= Notes Then
                    TermStrings(Height) = TermStrings(Height) & Tag
                Else
                    Alignment = 1
                    Exit Sub
                End If
            Next
            If Passes <> 0 Then
                For _rowIndex = 1 To TermCount
                    TermStrings(_rowIndex) = Trim(TermStrings(_rowIndex))
                    ArraySorter.SortStringChars(TermStrings(_rowIndex))
                Next
            End If
            If Passes <> 0 Then
                For _rowIndex = 1 To TermCount
                    If _rowIndex Mod 8 = 0 Then
                        ' Polls every eighth row because the pairwise check grows with TermCount
                        ' squared.
                        ChartHelpers.PollForCancel()
                    End If
                    ' Term Height counts as contained in term _rowIndex when every one of its
                    ' letters occurs there, compared case-sensitively. For example, AB inside ABC,
                    ' or two identical terms, sets Alignment 2 and stops.
                    For Height = 1 To TermCount
                        If _rowIndex <> Height Then
                            Digits = Len(TermStrings(Height))
                            Marks = 0
                            For Checks = 1 To Digits
                                If InStr(TermStrings(_rowIndex), Mid(TermStrings(Height), Checks, 1), CompareMethod.Binary) > 0 Then
                                    Marks = Marks + 1
                                End If
                            Next
                            If Marks = Digits Then
                                Alignment = 2
                                Exit Sub
                            End If
                        End If
                    Next
                Next
            End If

            ' Markers is rebuilt on each call. Slot Height is set when all letters of
            ' TermNames(Height) appear in some term, so the term ABC marks the names A, AB and ABC
            ' but not AD.
            ReDim Markers(ErrorTerm)
            For _rowIndex = 1 To TermCount
                For Height = 1 To CombinationCount
                    Digits = Len(TermNames(Height))
                    Marks = 0
                    ' Exit For stops at the first missing letter, leaving Marks below Digits so
                    ' that name stays unmarked by this term.
                    For Checks = 1 To Digits
                        If InStr(TermStrings(_rowIndex), Mid(TermNames(Height), Checks, 1), CompareMethod.Binary) <= 0 Then
                            Exit For
                        End If
                        Marks = Marks + 1
                    Next
                    If Marks = Digits Then
                        Markers(Height) = 1
                    End If
                Next
            Next
            ' The result starts from CellCount - 1, and each marked key's band is subtracted. For
            ' example, CellCount 16 with three marked bands of 1 each gives 12.
            TermDF(ErrorTerm) = CellCount - 1
            For Height = 1 To CombinationCount
                If Markers(Height) = 1 Then
                    TermDF(ErrorTerm) = TermDF(ErrorTerm) - TermDF(Height)
                End If
            Next
            ' Slots 0 and ErrorTerm are always marked, whatever the match found.
            Markers(0) = 1
            Markers(ErrorTerm) = 1

        End Sub

    End Class
End Namespace
