Namespace Reporting
''' <summary>
''' Working copies of the looks of a group sequential design. A design's boundaries are computed
''' on a copy of its looks, which is then copied back.
''' </summary>
Module GroupSequentialLooks

    ''' <summary>
    ''' Copies looks 0 to count of source into target (enlarged when too short), each as its own
    ''' clone, whose spending is split over sides sides, or over the look's own sides where it has
    ''' more: the plain copies of designs 1 and 2 and their copies back pass 1, and a two-sided
    ''' design 2 keeps its two sides, which its halved nominal levels and doubled spending assume.
    ''' </summary>
    Public Sub CopyLooks(ByVal count As Integer, ByVal sides As Double, ByVal source() As GroupSequentialModule.LookType, ByRef target() As GroupSequentialModule.LookType)
        If source Is Nothing Then Exit Sub
        Dim last As Integer = System.Math.Min(count, source.Length - 1)
        If target Is Nothing OrElse target.Length < last + 1 Then ReDim Preserve target(last)
        For i As Integer = 0 To last
            target(i) = CType(source(i).Clone(), GroupSequentialModule.LookType)
            target(i).Sides = System.Math.Max(sides, source(i).Sides)
        Next
    End Sub

    Public Sub CopyLookArray(ByVal count As Integer, ByVal sides As Double, ByVal source() As GroupSequentialModule.LookType, ByRef target() As GroupSequentialModule.LookType)
        CopyLooks(count, sides, source, target)
    End Sub

End Module
End Namespace
