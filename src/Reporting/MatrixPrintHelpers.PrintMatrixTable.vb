Namespace Reporting

Partial Module MatrixPrintHelpers

    ''' <summary>
    ''' Prints the grid FillPrintSettings built: rows 0 and 1 hold the column headers (row 0 only
    ''' for two-line headers), column 0 the row labels, the rows from 2 on the cells. It goes out
    ''' through AutoReportModule.WriteTable3 under options.SectionTitle and SectionSubTitle, with
    ''' the footers options holds below it. Lines with nothing in them are left out.
    ''' </summary>
    Private Sub PrintMatrixTable(ByRef options As MatPrintType, ByRef extra As MatPrintExtraType, ByRef grid(,) As Object, ByRef header As Reporting2.HeType)
        Dim data As New AutoReportModule.AutoReportType
        Dim lastRow As Integer = grid.GetUpperBound(0)
        Dim lastCol As Integer = grid.GetUpperBound(1)
        Dim firstTitleRow As Integer = If(options.NumHeaders = 2, 0, 1)
        Dim titleRows As New List(Of Integer)
        Dim dataRows As New List(Of Integer)
        Dim r, c As Integer

        If options.HideColumnHeaders = 0 Then
            For r = firstTitleRow To SpecialFunctions.IMin(1, lastRow)
                If Not IsEmptyLine(r, grid, 1, lastCol, 0) Then titleRows.Add(r)
            Next r
        End If
        For r = 2 To lastRow
            If Not IsEmptyLine(r, grid, 1, lastCol, 0) Then dataRows.Add(r)
        Next r

        data.ReportTitle = options.SectionTitle
        data.TreeReportTitle = options.SectionTitle
        data.TreeReportTitleAddText = options.SectionTreeTitleAdd
        data.ReportSubTitle = options.SectionSubTitle
        data.DefaultColumnJustification = CType(extra.ColumnJustifyType - 1, Defaults)
        data.NumColumns = lastCol + 1
        data.NumColumnTitleRows = titleRows.Count
        data.NumRows = dataRows.Count
        ReDim data.ColumnTitles(titleRows.Count, lastCol + 1)
        ReDim data.TableData(dataRows.Count, lastCol + 1)
        For r = 1 To titleRows.Count
            For c = 0 To lastCol
                data.ColumnTitles(r, c + 1) = grid(titleRows(r - 1), c)
            Next c
        Next r
        For r = 1 To dataRows.Count
            For c = 0 To lastCol
                data.TableData(r, c + 1) = grid(dataRows(r - 1), c)
            Next c
        Next r

        Dim footers() As Object = {Nothing, options.Footer1, options.Footer2, options.Footer3, options.Footer4, options.Footer5, options.Footer6}
        data.NumFooters1 = 0
        For r = 1 To 6
            If CStr(footers(r)) <> "" Then data.NumFooters1 = r
        Next r
        data.Footers1 = footers
        data.Precision = ZENDEZO.Enums._Precision.Double
        data.TableColumnSpacingMultFactor = 1

        AutoReportModule.WriteTable3(data, header)
    End Sub

End Module

End Namespace
