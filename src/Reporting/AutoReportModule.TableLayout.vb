Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Lays out a table block for the matrix printers: measures every column of headerCells and
    ''' bodyCells (MeasureColumnWidths; cellCodes marks bold cells), then sets one tab stop a column
    ''' in tableRuler, column c at index c - 2 as the other rulers keep them. A column justified
    ''' Right or Center gets a right tab (style 2) at its right edge, any other a left tab (style 1)
    ''' at its left edge. The space before column c is spacings(c) when set, else a quarter inch
    ''' times spacingFactor. Returns the table's width in twips; layoutWidth gets it in inches.
    ''' </summary>
    Public Function CalculateTableLayout(ByVal numRows As Integer, ByVal numCols As Integer, ByRef headerCells(,) As Object, ByRef bodyCells(,) As Object, ByVal cellCodes(,) As String, ByVal justifications() As MatrixPrintHelpers.Defaults, ByVal defaultJustification As MatrixPrintHelpers.Defaults, ByVal spacingFactor As Single, ByVal spacings() As Single, ByVal wrapCells As Boolean, ByVal boldHeaders As Boolean, ByRef columnWidths() As Single, ByRef tableRuler As Reporting2.RulerType, ByRef layoutWidth As Single) As Double
        MeasureColumnWidths(numRows, numCols, columnWidths, headerCells, bodyCells, cellCodes, boldHeaders)
        InitRuler(tableRuler)
        tableRuler.NumItems = 13
        Dim position As Double = columnWidths(0)
        For c As Integer = 2 To Math.Min(numCols, tableRuler.TB.GetUpperBound(0) + 2)
            Dim gap As Double = ChartHelpers.DaysToMinutes(0.25 * spacingFactor)
            If spacings IsNot Nothing AndAlso c <= spacings.GetUpperBound(0) AndAlso spacings(c) > 0 Then gap = spacings(c)
            position = position + gap
            Dim justification As MatrixPrintHelpers.Defaults = defaultJustification
            If justifications IsNot Nothing AndAlso c <= justifications.GetUpperBound(0) Then justification = justifications(c)
            If justification = MatrixPrintHelpers.Defaults.Right Or justification = MatrixPrintHelpers.Defaults.Center Then
                tableRuler.TB(c - 2) = CSng(position + columnWidths(c - 1))
                tableRuler.Style(c - 2) = 2
            Else
                tableRuler.TB(c - 2) = CSng(position)
                tableRuler.Style(c - 2) = 1
            End If
            position = position + columnWidths(c - 1)
        Next
        layoutWidth = CSng(ChartHelpers.MinutesToDays(position))
        Return position
    End Function

    ''' <summary>
    ''' Formats the numbers of cells (rows 0 to lastRow, columns 1 to lastCol) by their column's
    ''' decimal format: a format of 0 to 10 gives that many decimals. Automatic, None and Blank
    ''' columns (Blank takes defaultFormat) and text cells are left for the printer's own
    ''' formatting; the missing-value mark becomes empty text.
    ''' </summary>
    Public Sub ApplyColumnFormats(ByVal lastRow As Integer, ByVal lastCol As Integer, ByVal formats() As AutoDecimalFormatSpec, ByVal defaultFormat As AutoDecimalFormatSpec, ByVal formatText As Boolean, ByRef cells(,) As Object)
        For c As Integer = 1 To lastCol
            Dim spec As AutoDecimalFormatSpec = defaultFormat
            If formats IsNot Nothing AndAlso c <= formats.GetUpperBound(0) Then spec = formats(c)
            If spec = AutoDecimalFormatSpec.Blank Then spec = defaultFormat
            If spec < AutoDecimalFormatSpec.Format0 Then Continue For
            For r As Integer = 0 To lastRow
                Dim cell As Object = cells(r, c)
                If cell IsNot Nothing AndAlso VarType(cell) <> VariantType.String AndAlso IsNumeric(cell) Then
                    If CDbl(cell) = -1.7E+308 Then
                        cells(r, c) = ""
                    Else
                        cells(r, c) = CDbl(cell).ToString("F" & CInt(spec))
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Takes the format tags off the lines items(1 To count) before they are measured: each
    ''' column of a line (columns split by the string table's column separator) loses its leading
    ''' tag, which goes to tags(line, column), and the line is joined again without them.
    ''' </summary>
    Public Sub ReportWriteReviseJunk(ByVal count As Integer, ByRef items() As Object, ByRef tags(,) As String)
        Dim separator As String = StringTable.ReadString(279731)
        Dim numCols As Integer = 1
        For i As Integer = 1 To count
            Dim parts(0) As String
            numCols = Math.Max(numCols, SeriesModule.SplitByAnyChar(CStr(items(i)), separator, parts))
        Next
        ReDim tags(count, numCols)
        For i As Integer = 1 To count
            Dim parts(0) As String
            Dim n As Integer = SeriesModule.SplitByAnyChar(CStr(items(i)), separator, parts)
            Dim line As String = ""
            For c As Integer = 1 To n
                Dim cell As Object = parts(c)
                Dim tag As String = ""
                ExtractTag(cell, tag, False, False)
                tags(i, c) = tag
                line = line & If(c > 1, separator, "") & CStr(cell)
            Next
            If n > 0 Then items(i) = line
        Next
    End Sub

    ''' <summary>
    ''' The notes under a picture section, prepared for measuring as the bottom information of a
    ''' table is: their tags are taken off into cells.
    ''' </summary>
    Public Sub FillNoteCells(ByVal count As Integer, ByRef items() As Object, ByRef cells(,) As String)
        ReportWriteReviseJunk(count, items, cells)
    End Sub

    ''' <summary>
    ''' The span of a spanning column title: spanStart (the tag's column on entry) and spanWidth
    ''' (in twips: the spanned columns' widths and the spaces between them, fixedSpacings(c) where
    ''' set, else gap) come from the tag's column span, and spanText is the title's text, the part
    ''' of the tag after its separator.
    ''' </summary>
    Private Sub ComputeSpanHeading(ByVal tag As String, ByRef widths() As Single, ByVal gap As Single, ByVal fixedSpacings() As Single, ByRef spanText As String, ByRef spanStart As Integer, ByRef spanWidth As Integer, ByRef ruler As Reporting2.RulerType)
        Dim firstCol As Integer = spanStart
        Dim lastCol As Integer = spanStart
        Dim parts(0) As String
        Dim count As Integer = SeriesModule.SplitByAnyChar(tag, StringTable.ReadString(261249), parts)
        spanText = If(count > 1, parts(2), "")
        Dim words(0) As String
        Dim n As Integer = SeriesModule.SplitByAnyChar(GetTagValue(tag), StringTable.ReadString(78222), words)
        For k As Integer = 1 To n
            If ContainsTag(words(k), StringTable.ReadString(532859)) Then
                ParseColumnSpan(words(k), spanStart, firstCol, lastCol, widths.GetUpperBound(0) + 1)
                Exit For
            End If
        Next
        spanStart = firstCol
        Dim width As Double = 0
        For c As Integer = firstCol To lastCol
            If c - 1 >= 0 AndAlso c - 1 <= widths.GetUpperBound(0) Then width = width + widths(c - 1)
            If c > firstCol Then
                If fixedSpacings IsNot Nothing AndAlso c <= fixedSpacings.GetUpperBound(0) AndAlso fixedSpacings(c) > 0 Then
                    width = width + fixedSpacings(c)
                Else
                    width = width + gap
                End If
            End If
        Next
        spanWidth = CInt(width)
    End Sub

    ''' <summary>
    ''' Writes the measured note rows (rowTexts(1 To numRows), as MeasureTextWidth wrapped them)
    ''' in fontName at fontSize under ruler, a row in bold when one of its cells is tagged bold;
    ''' with restoreRuler the title ruler is put back afterwards.
    ''' </summary>
    Public Sub WriteNoteTable(ByVal numRows As Integer, ByVal numLines As Integer, ByRef rowTexts() As Object, ByRef cells(,) As String, ByRef ruler As Reporting2.RulerType, ByVal fontName As String, ByVal fontSize As Integer, ByVal restoreRuler As Boolean, ByRef titleRuler As Reporting2.RulerType, ByVal width As Double, ByRef he As Reporting2.HeType)
        ApplyTabsToParagraph(ruler, he)
        Dim wasBold As Integer = he.Bold
        For row As Integer = 1 To numRows
            Dim bold As Boolean = False
            If cells IsNot Nothing AndAlso row <= cells.GetUpperBound(0) Then
                For col As Integer = 1 To cells.GetUpperBound(1)
                    If ContainsTag(cells(row, col), StringTable.ReadString(529810)) Then bold = True
                Next
            End If
            he.Bold = If(bold, 1, wasBold)
            WriteTextWithFont(CStr(rowTexts(row)), fontName, fontSize, he)
        Next
        he.Bold = wasBold
        If restoreRuler Then ApplyTabsToParagraph(titleRuler, he)
    End Sub

End Module
End Namespace
