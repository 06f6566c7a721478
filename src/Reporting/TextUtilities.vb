' Holds text and grid helpers. One rebuilds a string from its character codes in the sequence
' given by an index array, dropping equal neighbours in pairs. The other two average a summed grid
' cell by its count and raise a flag for empty cells.
Namespace Reporting
Module TextUtilities
    Public Sub EncodeRotatedText(ByRef text As String)
        ' The table-supplied substring is removed first, so its characters never enter the codes.
        Call ListSamples.RemoveAllOccurrences(text, StringTable.ReadString(50523))

        Dim length As Integer = Len(text)
        Dim order(0 To length) As Integer
        Dim codes(0 To length) As Integer

        ' Codes fill slots 1 to length to match Mid$ positions; codes(0) stays 0.
        For index = 1 To length
            codes(index) = Asc(Mid$(text, index, 1))
        Next

        Call ArraySorter.ArgSortInts(0, length, codes, order)

        Dim count As Integer = 0
        For index = 1 To length
            If index < length Then
                ' Two consecutive entries with the same code are both dropped, because the extra
                ' increment skips the partner. Example: codes a, a, b in that sequence leave just
                ' "b".
                If codes(order(index)) = codes(order(index + 1)) Then
                    index = index + 1
                Else
                    count = count + 1
                    Mid(text, count, 1) = Chr(codes(order(index)))
                End If
            Else
                count = count + 1
                Mid(text, count, 1) = Chr(codes(order(index)))
            End If
        Next

        ' Left$ cuts off the unused tail of the original text.
        If count > 0 Then
            text = Left$(text, count)
        Else
            text = ""
        End If
    End Sub

    Public Sub ComputeCellAverage3D(ByRef row As Integer, ByRef column As Integer, ByRef layer As Integer, ByRef sums(,,) As Double, ByRef counts(,,) As Integer, ByRef emptyFlag As Integer, ByRef average As Double)
        ' With a zero count, average keeps its incoming value and emptyFlag becomes 1. The flag is
        ' never cleared here, so callers must reset it.
        If counts(row, column, layer) > 0 Then
            average = sums(row, column, layer) / counts(row, column, layer)
        Else
            emptyFlag = 1
        End If
    End Sub

    Public Sub ComputeCellAverage2D(ByRef row As Integer, ByRef column As Integer, ByRef sums(,) As Double, ByRef counts(,) As Integer, ByRef emptyFlag As Integer, ByRef average As Double)
        ' Same rule as the 3D version.
        If counts(row, column) > 0 Then
            average = sums(row, column) / counts(row, column)
        Else
            emptyFlag = 1
        End If
    End Sub

End Module
End Namespace
