Imports FarPoint.Win.Spread.Model

Namespace Reporting
Module CellRangeBuilder
	
	Friend Sub BuildColumnRanges(ByVal iRow As Integer, ByVal iCount As Integer, ByVal aiCols() As Integer, ByRef iNumRanges As Integer, ByRef crlRanges() As CellRange)
        Dim aiOrder() As Integer 'Array to order the column values
        Dim iIdx As Integer   'loop counter for arrays
		
		' Zero values would give negative cell indexes after the minus one below.
		If (iCount > 0) And (iRow > 0) Then 'Necessary or crash. Column/row numbers are zero based ie invalid as counters.
			
            Call ArraySorter.ArgSortInts(0, iCount, aiCols, aiOrder)
			
			'Array of discontinuous (not sequential) areas.
			
			iNumRanges = 1
			ReDim crlRanges(iNumRanges)
			
			' The minus one turns one-based numbers into zero-based cells. Columns 3, 4, 7 give
			' ranges at column 2 (width 2) and column 6 (width 1).
			crlRanges(iNumRanges) = New CellRange(iRow - 1, aiCols(aiOrder(1)) - 1, 1, 1)
			
			'Count the size of discontinuous selected areas
            For iIdx = 2 To iCount
                ' A repeated column is not one more than the last, so it starts a new range.
                If aiCols(aiOrder(iIdx)) <> aiCols(aiOrder(iIdx - 1)) + 1 Then
                    iNumRanges = iNumRanges + 1
                    ReDim Preserve crlRanges(iNumRanges)
                    crlRanges(iNumRanges) = New CellRange(iRow - 1, aiCols(aiOrder(iIdx)) - 1, 1, 1)
                Else
                    crlRanges(iNumRanges) = New CellRange(crlRanges(iNumRanges).Row, crlRanges(iNumRanges).Column, crlRanges(iNumRanges).RowCount, crlRanges(iNumRanges).ColumnCount + 1)
                End If
            Next iIdx
		End If
	End Sub

End Module
End Namespace
