Namespace Reporting
Partial Module MatrixPrintHelpers

    ''' <summary>
    ''' Prints a matrix laid out as PrintObjectMatrix reads it (header rows above, row labels in
    ''' column 0). With extra row labels, a label column follows column 0: data row r gets label
    ''' ((r - 1) Mod NumRowLabels) + 1, so the labels name the rows of every block in turn, and
    ''' RowLabelsTitle0 and RowLabelsTitle1 head it. The columns take the extra's justification
    ''' (ruler style 2 right, 3 centre, else left).
    ''' </summary>
    Public Sub PrintMatrix(ByRef spec As MatPrintType, ByRef extra As MatPrintExtraType, ByRef grid As Object(,), ByRef he As Reporting2.HeType)
        Dim cells(,) As Object = grid
        Dim settings As MatPrintType = spec
        If extra.NumRowLabels > 0 AndAlso extra.RowLabels IsNot Nothing Then
            Dim lastRow As Integer = grid.GetUpperBound(0)
            Dim lastCol As Integer = grid.GetUpperBound(1)
            ReDim cells(lastRow, lastCol + 1)
            For r As Integer = 0 To lastRow
                cells(r, 0) = grid(r, 0)
                For c As Integer = 1 To lastCol
                    cells(r, c + 1) = grid(r, c)
                Next
            Next
            Dim firstDataRow As Integer = 2
            If lastRow >= 0 Then cells(0, 1) = extra.RowLabelsTitle0
            If lastRow >= 1 Then cells(1, 1) = extra.RowLabelsTitle1
            For r As Integer = firstDataRow To lastRow
                Dim labelIndex As Integer = ((r - firstDataRow) Mod extra.NumRowLabels) + 1
                If labelIndex <= extra.RowLabels.GetUpperBound(0) Then cells(r, 1) = extra.RowLabels(labelIndex)
            Next
            settings.NumColumns = spec.NumColumns + 1
        End If
        If settings.ColFormat Is Nothing Then settings.ColFormat = New String() {""}
        Dim justification As Defaults = Defaults.Left
        If extra.ColumnJustifyType = 2 Then justification = Defaults.Right
        If extra.ColumnJustifyType = 3 Then justification = Defaults.Center
        AutoReportModule.PrintObjectMatrix(settings, cells, he, justification)
    End Sub

End Module
End Namespace
