Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Rulers 0 to highest, each with seven evenly spaced left tab stops from 0.5 to 6.5 inches:
    ''' the plainest form of the rulers of the reports whose own tab layouts are not in the first
    ''' commit.
    ''' </summary>
    Friend Function PlainRulers(ByVal highest As Integer) As Reporting2.RulerType()
        Dim rulers(highest) As Reporting2.RulerType
        For index As Integer = 0 To highest
            SetTabs(rulers(index), 7, 0.5, 1.5, 2.5, 3.5, 4.5, 5.5, 6.5, 0, 0, 0, 0, 0, 0, 0)
        Next index
        Return rulers
    End Function

    ''' <summary>
    ''' Writes one value, at the given precision, as a row of its own in the report table: a group
    ''' label, a table heading or a line of text above the rows that follow. With blankRowBefore an
    ''' empty row goes in first; bold and a column span above 1 are given to the cell as the
    ''' table's own format tag (the string table's tag delimiters, bold key, span key and
    ''' separators, read by ExtractTag, ApplyFormatTags and ParseColumnSpan). formatText is passed
    ''' to WriteRow2 as the other row writers pass it.
    ''' </summary>
    Public Sub WriteCell(ByVal value As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType, ByVal columnSpan As Integer, ByVal blankRowBefore As Boolean, ByVal bold As Boolean, ByVal formatText As String, ByVal separator As String, ByVal wrapIndent As Integer)
        Dim text As String = FormatValue(value, CType(precision, ZENDEZO.Enums._Precision), "")
        Dim tag As String = ""
        If bold Then tag = StringTable.ReadString(529810)
        If columnSpan > 1 Then
            If tag <> "" Then tag &= StringTable.ReadString(78222)
            tag &= StringTable.ReadString(532859) & StringTable.ReadString(244243) & CStr(columnSpan)
        End If
        If tag <> "" Then text = WrapText(tag) & text
        If blankRowBefore Then AddRow(he)
        WriteRow2(New Object() {Nothing, text}, he, formatText)
    End Sub

    ''' <summary>
    ''' WriteCell for a value that stays in the first column.
    ''' </summary>
    Public Sub WriteRow3(ByVal value As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType, ByVal blankRowBefore As Boolean, ByVal bold As Boolean, ByVal formatText As String, ByVal separator As String, ByVal wrapIndent As Integer)
        WriteCell(value, precision, he, 1, blankRowBefore, bold, formatText, separator, wrapIndent)
    End Sub

    ''' <summary>
    ''' WriteCell for a plain line of text in the first column.
    ''' </summary>
    Public Sub WriteTextLine(ByVal value As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType, ByVal blankRowBefore As Boolean, ByVal formatText As String, ByVal separator As String, ByVal wrapIndent As Integer)
        WriteCell(value, precision, he, 1, blankRowBefore, False, formatText, separator, wrapIndent)
    End Sub

    ''' <summary>
    ''' Sets the ruler's tab stops for lines whose columns are separated by the string table's
    ''' column separator, and returns the width they take in inches. Each column after the first
    ''' starts gap inches after the widest text of the column before it; a column justified Right
    ''' or Center gets a right tab at its right edge, any other a left tab. columnDefaults is read
    ''' by column number, and defaultSetting serves the columns it does not cover.
    ''' </summary>
    Public Function ComputeRulerWidth(ByVal items() As Object, ByVal gap As Single, ByVal columnDefaults() As MatrixPrintHelpers.Defaults, ByVal defaultSetting As MatrixPrintHelpers.Defaults, ByVal boldText As Boolean, ByRef ruler As Reporting2.RulerType) As Double
        Dim widths(0) As Double
        Dim numCols As Integer = 0
        Dim style As FontStyle = If(boldText, FontStyle.Bold, FontStyle.Regular)
        InitRuler(ruler)
        ruler.NumItems = 13
        If items Is Nothing Then Return 0
        For i As Integer = 1 To items.GetUpperBound(0)
            Dim parts(0) As String
            Dim count As Integer = SeriesModule.SplitByAnyChar(CStr(items(i)), StringTable.ReadString(279731), parts)
            If count > numCols Then
                numCols = count
                ReDim Preserve widths(numCols)
            End If
            For c As Integer = 1 To count
                widths(c) = Math.Max(widths(c), MeasureTextWidth(parts(c), style))
            Next
        Next
        If numCols = 0 Then Return 0
        Dim position As Double = widths(1)
        For c As Integer = 2 To Math.Min(numCols, ruler.NumItems + 2)
            position = position + gap
            Dim justification As MatrixPrintHelpers.Defaults = defaultSetting
            If columnDefaults IsNot Nothing AndAlso c <= columnDefaults.GetUpperBound(0) Then justification = columnDefaults(c)
            If justification = MatrixPrintHelpers.Defaults.Right Or justification = MatrixPrintHelpers.Defaults.Center Then
                ruler.TB(c - 2) = CSng(ChartHelpers.DaysToMinutes(position + widths(c)))
                ruler.Style(c - 2) = 2
            Else
                ruler.TB(c - 2) = CSng(ChartHelpers.DaysToMinutes(position))
                ruler.Style(c - 2) = 1
            End If
            position = position + widths(c)
        Next
        Return position
    End Function

    ''' <summary>
    ''' Writes a report: the page title when one is due, the report title (with its tree title as
    ''' the section target), the subtitles and subheadings, the table (column titles, then the data
    ''' rows, each column on its own tab stop), then the bottom information, footers and
    ''' definitions. Every line is written as the page title's lines are: its columns joined by the
    ''' string table's column separator, through SetValues under a ruler from ComputeRulerWidth.
    ''' </summary>
    Public Sub WriteTable3(ByVal Data As AutoReportType, ByRef w As Reporting2.HeType)
        PrintTitle(w, 1)
        If Trim(Data.ReportTitle) <> "" Then
            Dim caption As String = ""
            If Trim(Data.TreeReportTitle) <> "" Then caption = Data.TreeReportTitle & Data.TreeReportTitleAddText
            WriteSectionTitle(Data.ReportTitle, caption, 0, w)
        End If
        If Trim(Data.ReportSubTitle) <> "" Then WriteReportLines(New Object() {Nothing, Data.ReportSubTitle}, 1, Nothing, MatrixPrintHelpers.Defaults.Left, 0.25F, w)
        WriteReportLines(Data.Subheadings1, Data.NumSubheadings1, Data.Subheading1ColumnJustification, Data.DefaultSubheading1ColumnJustification, Data.Subheading1ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Subheadings2, Data.NumSubheadings2, Data.Subheading2ColumnJustification, Data.DefaultSubheading2ColumnJustification, Data.Subheading2ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Subheadings3, Data.NumSubheadings3, Data.Subheading3ColumnJustification, Data.DefaultSubheading3ColumnJustification, Data.Subheading3ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Subheadings4, Data.NumSubheadings4, Data.Subheading4ColumnJustification, Data.DefaultSubheading4ColumnJustification, Data.Subheading4ColumnSpacingMultFactor, w)
        If Trim(Data.TableSubTitle) <> "" Then WriteReportLines(New Object() {Nothing, Data.TableSubTitle}, 1, Nothing, MatrixPrintHelpers.Defaults.Left, 0.25F, w)

        ' The overloads that take whole arrays set no counts: a count left at 0 means the whole array.
        Dim numTitleRows As Integer = If(Data.ColumnTitles Is Nothing, 0, If(Data.NumColumnTitleRows = 0, Data.ColumnTitles.GetUpperBound(0), Math.Min(Data.NumColumnTitleRows, Data.ColumnTitles.GetUpperBound(0))))
        Dim numRows As Integer = If(Data.TableData Is Nothing, 0, If(Data.NumRows = 0, Data.TableData.GetUpperBound(0), Math.Min(Data.NumRows, Data.TableData.GetUpperBound(0))))
        Dim numCols As Integer = Data.NumColumns
        If Data.TableData IsNot Nothing Then numCols = Math.Max(numCols, Data.TableData.GetUpperBound(1))
        If Data.ColumnTitles IsNot Nothing Then numCols = Math.Max(numCols, Data.ColumnTitles.GetUpperBound(1))
        If numCols > 0 And numTitleRows + numRows > 0 Then
            Dim lines(numTitleRows + numRows) As Object
            Dim bold(numTitleRows + numRows) As Boolean
            Dim separator As String = StringTable.ReadString(279731)
            For r As Integer = 1 To numTitleRows
                lines(r) = JoinTableRow(Data.ColumnTitles, r, numCols, separator, Function(cell, c) CStr(cell), bold(r))
            Next
            For r As Integer = 1 To numRows
                lines(numTitleRows + r) = JoinTableRow(Data.TableData, r, numCols, separator, Function(cell, c) FormatTableCell(Data, cell, c), bold(numTitleRows + r))
            Next
            Dim ruler As Reporting2.RulerType
            ComputeRulerWidth(lines, 0.25F * Data.TableColumnSpacingMultFactor, Data.ColumnJustification, Data.DefaultColumnJustification, False, ruler)
            ApplyTabsToParagraph(ruler, w)
            Dim wasBold As Integer = w.Bold
            For i As Integer = 1 To numTitleRows + numRows
                w.Bold = If(bold(i), 1, wasBold)
                SetValues(lines(i), 0, w)
            Next
            w.Bold = wasBold
            ApplyTabsToParagraph(w.TitleRuler, w)
        End If

        WriteReportLines(Data.BottomInfo1, Data.NumBottomInfos1, Data.BottomInfo1ColumnJustification, Data.DefaultBottomInfo1ColumnJustification, Data.BottomInfo1ColumnSpacingMultFactor, w)
        WriteReportLines(Data.BottomInfo2, Data.NumBottomInfos2, Data.BottomInfo2ColumnJustification, Data.DefaultBottomInfo2ColumnJustification, Data.BottomInfo2ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Footers1, Data.NumFooters1, Data.Footer1ColumnJustification, Data.DefaultFooter1ColumnJustification, Data.Footer1ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Footers2, Data.NumFooters2, Data.Footer2ColumnJustification, Data.DefaultFooter2ColumnJustification, Data.Footer2ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Footers3, Data.NumFooters3, Data.Footer3ColumnJustification, Data.DefaultFooter3ColumnJustification, Data.Footer3ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Footers4, Data.NumFooters4, Data.Footer4ColumnJustification, Data.DefaultFooter4ColumnJustification, Data.Footer4ColumnSpacingMultFactor, w)
        WriteReportLines(Data.Definitions, Data.NumDefinitions, Nothing, MatrixPrintHelpers.Defaults.Left, Data.DefinitionColumnSpacingMultFactor, w)
        WriteBlankLine(w)
    End Sub

    ''' <summary>
    ''' Row r of cells, its columns up to numCols joined by separator, each cell's tag taken off and
    ''' its text given by cellText; bold is set when a cell's tag asks for bold.
    ''' </summary>
    Private Function JoinTableRow(ByVal cells(,) As Object, ByVal r As Integer, ByVal numCols As Integer, ByVal separator As String, ByVal cellText As Func(Of Object, Integer, String), ByRef bold As Boolean) As String
        Dim text As String = ""
        For c As Integer = 1 To Math.Min(numCols, cells.GetUpperBound(1))
            Dim tag As String = ""
            Dim cell As Object = cells(r, c)
            ExtractTag(cell, tag, False, True)
            If ContainsTag(tag, StringTable.ReadString(529810)) Then bold = True
            text = text & If(c > 1, separator, "") & cellText(cell, c)
        Next
        Return text
    End Function

    ''' <summary>
    ''' Writes lines(1 To count) of a title, subheading or footer section under their own ruler,
    ''' gap inches between columns.
    ''' </summary>
    Private Sub WriteReportLines(ByVal lines() As Object, ByVal count As Integer, ByVal justifications() As MatrixPrintHelpers.Defaults, ByVal defaultJustification As MatrixPrintHelpers.Defaults, ByVal gap As Single, ByRef w As Reporting2.HeType)
        If lines Is Nothing Then Exit Sub
        count = Math.Min(count, lines.GetUpperBound(0))
        If count <= 0 Then Exit Sub
        Dim items(count) As Object
        For i As Integer = 1 To count
            items(i) = lines(i)
        Next
        Dim ruler As Reporting2.RulerType
        ComputeRulerWidth(items, gap, justifications, defaultJustification, False, ruler)
        ApplyTabsToParagraph(ruler, w)
        For i As Integer = 1 To count
            SetValues(items(i), 0, w)
        Next
        ApplyTabsToParagraph(w.TitleRuler, w)
    End Sub

    ''' <summary>
    ''' A table cell as text: a number in a column whose decimal format is 0 to 10 gets that many
    ''' decimals, any other number is formatted at the report's precision, and text is kept. A
    ''' column left Blank (as SetColumnFormats fills new columns) takes the report's default.
    ''' </summary>
    Private Function FormatTableCell(ByRef Data As AutoReportType, ByVal cell As Object, ByVal column As Integer) As String
        Dim spec As AutoDecimalFormatSpec = Data.DefaultAutoDecimalFormat
        If Data.AutoDecimalFormat IsNot Nothing AndAlso column <= Data.AutoDecimalFormat.GetUpperBound(0) Then spec = Data.AutoDecimalFormat(column)
        If spec = AutoDecimalFormatSpec.Blank Then spec = Data.DefaultAutoDecimalFormat
        If VarType(cell) <> VariantType.String AndAlso IsNumeric(cell) AndAlso spec >= AutoDecimalFormatSpec.Format0 Then
            If CDbl(cell) = -1.7E+308 Then Return ""
            Return CDbl(cell).ToString("F" & CInt(spec))
        End If
        Return FormatValue(cell, Data.Precision, "")
    End Function

End Module
End Namespace
