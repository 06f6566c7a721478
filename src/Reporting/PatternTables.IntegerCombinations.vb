' Integer-array helpers that step a set of level counters forward and pack flags into a bit mask;
' positions run from 1, so element 0 is never read.
Namespace Reporting
    Partial Module PatternTables
        Public Sub AdvanceCombinationInt(ByRef count As Integer, ByRef maxLevels() As Integer, ByRef levels() As Integer, ByRef active() As Integer)
            Dim k As Integer
            For k = count To 1 Step -1
                If active(k) > 0 Then
                    If levels(k) < maxLevels(k) Then
                        levels(k) = levels(k) + 1
                        For later As Integer = k + 1 To count
                            If active(later) > 0 Then levels(later) = 1 Else levels(later) = 0
                        Next later
                        ' Setting k to 0 ends the scan once the rightmost advanceable active
                        ' position moves: maxLevels (2,3), levels (1,3) become (2,1); if none can
                        ' advance, levels stay unchanged.
                        k = 0
                    End If
                End If
            Next k
        End Sub

        Public Sub PackBitsToInt(ByRef count As Integer, ByRef bits() As Integer, ByRef packed As Integer)
            Dim k As Integer
            packed = 0
            For k = 1 To count
                ' Each positive flag sets bit k−1: bits (1,0,1) give 1 + 4 = 5.
                If bits(k) > 0 Then packed = packed + 2 ^ (k - 1)
            Next k
        End Sub

    End Module
End Namespace
