Namespace Reporting

Partial Module SheetFileHelpers

    ''' <summary>
    ''' Puts back into theRange the cells that ExportRangeToTempFile saved to the file named by
    ''' savedFile: the same order, column by column and top to bottom within each column, one
    ''' variant per cell. With clearFirst the range is cleared before the values are read in.
    ''' A missing file leaves the sheet as it is.
    ''' </summary>
    Public Sub PasteTextToRange(ByRef theSheet As FarPoint.Win.Spread.SheetView, ByVal theRange As FarPoint.Win.Spread.Model.CellRange, ByVal savedFile As String, ByVal clearFirst As Boolean)
        If Not System.IO.File.Exists(savedFile) Then Return
        Dim theLUInfo As New DataSession
        Try
            Dim opened As Boolean = theLUInfo.OpenFile(PathHelper.OpenMode.Read2, savedFile, False)
            If clearFirst Then
                ProcDataHelpers.ClearSheetRange(theSheet, theRange.Row, theRange.Column, theRange.RowCount, theRange.ColumnCount, True)
            End If
            For spalte As Integer = theRange.Column To theRange.Column + theRange.ColumnCount - 1
                For zeile As Integer = theRange.Row To theRange.Row + theRange.RowCount - 1
                    ProcDataHelpers.ReadIntoCell(theLUInfo, zeile + 1, spalte + 1, theSheet)
                Next
            Next
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        Dim closed As Boolean = theLUInfo.Close()
    End Sub

End Module

End Namespace
