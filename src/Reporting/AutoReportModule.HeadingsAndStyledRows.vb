' Writes report headings and comma-separated data rows into the last output form's text control,
' and sizes table columns from the measured width of their text. AppendHeading writes the heading,
' can register a document target with a matching tree node and PreviousTargets entry, and adds the
' heading's wrapped line count to CurrentSheetFormat.Anchored. The array-based row writers ignore
' element 0 whenever the upper bound is at least 1, format the rest with FormatValue, join them
' with ", " and end the last with "], ", then pass the text to AppendFormattedText.
' WriteSectionTitle, WriteSectionTitleIfNeeded and WriteBlankLine share CurrentSheetFormat state:
' blank lines are written only while Anchored has not reached MaxRowCount, and TitleMode, which
' AppendHeading resets to 0, decides how many come before a section title.
Imports TXTextControl
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Leaves the selection bold with the heading colours set, writes the heading only when
    ''' BarWidth is non-zero, then restores left alignment and a zero right indent so following text
    ''' is not pushed right; the line accounting at the end runs whether or not text was written.
    ''' </summary>
    Private Sub AppendHeading(ByVal rightAlign As Boolean, ByVal headingText As String, ByVal subtitle As String, ByVal style As Reporting2.HeType, Optional ByVal addTarget As Boolean = True)
        Dim headingImage As New TXTextControl.Image
        Dim stamp As Date = Date.Now

        GlobalSettings.LastOutputForm.textControl1.Selection.Bold = True
        GlobalSettings.SheetCount = 1

        ' Both colours are built from integer settings read as ARGB values: the selection's
        ' foreground from RowGap and the shared HighlightColor from TitleFontSize.
        GlobalSettings.LastOutputForm.textControl1.Selection.ForeColor = Color.FromArgb(GlobalSettings.RowGap)
        GlobalSettings.HighlightColor = Color.FromArgb(GlobalSettings.TitleFontSize)

        If rightAlign = True Then
            GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
            ' The indent combines the default font size with the left and right page margins, each
            ' divided by 100, and subtracts 1450 per unit of default font size; it only lasts
            ' until the reset after the text is written.
            GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat.RightIndent = CInt(ChartHelpers.DaysToMinutes(GetDefaultFontSize() + (GlobalSettings.LastOutputForm.textControl1.PageMargins.Left / 100.0R) - (GlobalSettings.LastOutputForm.textControl1.PageMargins.Right / 100.0R)) - (GetDefaultFontSize() * 1450.0R))
        Else
            GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
        End If

        ' With BarWidth at 0 the selection text is set to an empty string, so nothing is shown,
        ' yet the target and Anchored updates below still happen.
        If Not GlobalSettings.BarWidth = 0 Then
            GlobalSettings.LastOutputForm.textControl1.Selection.Text = headingText
        Else
            GlobalSettings.LastOutputForm.textControl1.Selection.Text = ""
        End If

        GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
        GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat.RightIndent = 0

        Dim lineCount As Integer
        Dim wrappedLines As String()
        ' The caption is the trimmed heading, followed, when subtitle is non-empty, by a comma,
        ' two spaces, the subtitle and string-table entry 37224; "Sales " with subtitle "Q1" gives
        ' "Sales,  Q1" followed by that entry.
        Dim title As String = headingText.Trim + If(subtitle = "", "", ",  " & subtitle & StringTable.ReadString(37224))

        Dim titleEnd As String = Right(title, 7)

        ' A target is made only for a first top title and only when the caller asks for one; VB's
        ' And evaluates both conditions.
        If addTarget And style.FirstTopTitle = 1 Then
            ' The target name joins "HE", the caption and the current time as text, so headings
            ' with the same caption written at different moments get different names.
            Dim target As New DocumentTarget("HE" & title & stamp)
            target.Name = title

            Dim caretPos As Integer = GlobalSettings.LastOutputForm.textControl1.InputPosition.TextPosition
            ' The caret is stepped back one position while the target is added, placing it just
            ' before the caret, then restored so later writes continue after the heading.
            GlobalSettings.LastOutputForm.textControl1.InputPosition = New InputPosition(caretPos - 1)

            GlobalSettings.LastOutputForm.textControl1.DocumentTargets.Add(target)
            GlobalSettings.LastOutputForm.textControl1.InputPosition = New InputPosition(caretPos)

            ' The tree node mirrors the target: its Text is the caption, its Name the target name
            ' and its Tag the target's start position.
            Dim node As New TreeNode
            node.Text = target.Name
            node.Name = target.TargetName
            node.Tag = target.Start
            GlobalSettings.LastOutputForm.GetTargetTree().Nodes.Add(node)

            '' Write previous targets
            If GlobalSettings.LastOutputForm.PreviousTargets Is Nothing Then
                ' The first target creates a one-element array.
                ReDim GlobalSettings.LastOutputForm.PreviousTargets(0)
                GlobalSettings.LastOutputForm.PreviousTargets(0) = target.TargetName
            Else
                ' ReDim Preserve to the old length adds exactly one slot; with two names (indexes
                ' 0 and 1) the array grows to three and the new name goes into index 2.
                ReDim Preserve GlobalSettings.LastOutputForm.PreviousTargets(GlobalSettings.LastOutputForm.PreviousTargets.Length)
                GlobalSettings.LastOutputForm.PreviousTargets(GlobalSettings.LastOutputForm.PreviousTargets.Length - 1) = target.TargetName
            End If
        End If

        ReDim wrappedLines(0)
        ' The line count is measured on the bold headingText, not the longer caption, and that
        ' count is what moves Anchored toward MaxRowCount.
        WrapTextToControlWidth(headingText, lineCount, wrappedLines, 0, FontStyle.Bold, "", 0)

        GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.Anchored + lineCount
        ' TitleMode 0 makes the next WriteSectionTitle try to write two blank lines before its
        ' title.
        GlobalSettings.CurrentSheetFormat.TitleMode = 0

    End Sub

    Public Function BuildPageLabel() As String
        Return "<file id=""P:\" & CStr(GlobalSettings.ChartScale) & """>"
    End Function

    ''' <summary>
    ''' Each value is appended separately with its own TextFormat, so every cell can look different;
    ''' style is not read.
    ''' </summary>
    Public Sub WriteStyledRow(ByVal values() As Object, ByVal formats() As Reporting2.TextFormat, ByVal style As Reporting2.HeType)
        Dim lastIndex As Integer = values.GetUpperBound(0)
        Dim cellText As String

        For index As Integer = 1 To lastIndex - 1
            cellText = FormatValue(values(index), formats(index), "") & ", "
            AppendFormattedText(cellText, formats(index), True)
        Next
        ' The last element gets "], " instead of ", ". With an upper bound of 1 the loop is
        ' skipped and only element 1 is written; with an upper bound of 0 element 0 is written.
        cellText = FormatValue(values(lastIndex), formats(lastIndex), "") & "], "
        AppendFormattedText(cellText, formats(lastIndex), True)
    End Sub

    ''' <summary>
    ''' Builds the whole row as one string and appends it once in a single format, taking bold and
    ''' italics from style and the font from CurrentTextLine.
    ''' </summary>
    Public Sub WriteStyledRow(ByVal values() As Object, ByVal precisions() As Integer, ByVal style As Reporting2.HeType)
        Dim lastIndex As Integer
        Dim rowFormat As New Reporting2.TextFormat

        rowFormat.Font.Bold = style.Bold
        rowFormat.Font.Italics = style.Italics

        rowFormat.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
        rowFormat.Font.Size = GlobalSettings.CurrentTextLine.Font.Size

        ' An unset style colour equals Nothing (the empty Color), so the row falls back to the
        ' colour built from TitleFontSize.
        rowFormat.Color = If(Not style.Color = Nothing, style.Color, Color.FromArgb(GlobalSettings.TitleFontSize))

        Dim rowText As String

        lastIndex = values.GetUpperBound(0)
        For index As Integer = 1 To lastIndex - 1
            ' rowText starts as Nothing, which VB string concatenation treats as an empty string.
            rowText = rowText & FormatValue(values(index), precisions(index), "") & ", "
        Next
        rowText = rowText & FormatValue(values(lastIndex), precisions(lastIndex), "") & "], "

        AppendFormattedText(rowText, rowFormat, True)

    End Sub

    ''' <summary>
    ''' Each cell takes its colour from the same index in colors; every cell but the last is
    ''' appended with False and the last with True.
    ''' </summary>
    Public Sub WriteColoredRow(ByVal values() As Object, ByVal precisions() As Integer, ByVal colors() As Color, ByVal style As Reporting2.HeType)
        Dim lastIndex As Integer

        Dim rowFormat As New Reporting2.TextFormat
        rowFormat.Font.Bold = style.Bold

        rowFormat.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
        rowFormat.Font.Size = GlobalSettings.CurrentTextLine.Font.Size

        Dim rowText As String

        lastIndex = values.GetUpperBound(0)
        For index As Integer = 1 To lastIndex - 1
            rowFormat.Color = colors(index)
            rowText = FormatValue(values(index), precisions(index), "") & ", "
            AppendFormattedText(rowText, rowFormat, False)
        Next

        rowFormat.Color = colors(lastIndex)
        rowText = FormatValue(values(lastIndex), precisions(lastIndex), "") & "], "

        AppendFormattedText(rowText, rowFormat, True)
    End Sub

    ''' <summary>
    ''' Each cell's boldness comes from boldFlags, where 0 means not bold and any other value means
    ''' bold; the style.Bold value set above is replaced before any text is appended.
    ''' </summary>
    Public Sub WriteBoldRow(ByVal values() As Object, ByVal precisions() As Integer, ByVal boldFlags() As Integer, ByVal style As Reporting2.HeType)
        Dim lastIndex As Integer
        Dim rowFormat As New Reporting2.TextFormat
        rowFormat.Font.Bold = style.Bold

        rowFormat.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
        rowFormat.Font.Size = GlobalSettings.CurrentTextLine.Font.Size

        Dim rowText As String

        lastIndex = values.GetUpperBound(0)
        For index As Integer = 1 To lastIndex - 1
            rowFormat.Font.Bold = boldFlags(index)
            rowText = FormatValue(values(index), precisions(index), "") & ", "
            AppendFormattedText(rowText, rowFormat, False)
        Next

        rowFormat.Font.Bold = boldFlags(lastIndex)
        rowText = FormatValue(values(lastIndex), precisions(lastIndex), "") & "], "

        AppendFormattedText(rowText, rowFormat, True)
    End Sub

    ''' <summary>
    ''' Same layout as the precision overload of WriteStyledRow, but always red, without italics,
    ''' and bold only as style says.
    ''' </summary>
    Public Sub WriteRedRow(ByVal values() As Object, ByVal precisions() As Integer, ByVal style As Reporting2.HeType)
        Dim lastIndex As Integer
        Dim rowFormat As New Reporting2.TextFormat

        rowFormat.Font.Bold = style.Bold

        rowFormat.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
        rowFormat.Font.Size = GlobalSettings.CurrentTextLine.Font.Size

        rowFormat.Color = Color.Red

        Dim rowText As String

        lastIndex = values.GetUpperBound(0)
        For index As Integer = 1 To lastIndex - 1
            rowText = rowText & FormatValue(values(index), precisions(index), "") & ", "
        Next
        rowText = rowText & FormatValue(values(lastIndex), precisions(lastIndex), "") & "], "

        AppendFormattedText(rowText, rowFormat, True)
    End Sub

    ''' <summary>
    ''' For a first section title that is not suppressed, TitleMode 0 writes up to two blank lines
    ''' and TitleMode 1 writes one before the title row; any other TitleMode writes none.
    ''' </summary>
    Public Sub WriteSectionTitle(ByVal values() As Object, ByVal caption As String, ByVal precisions() As Integer, ByVal style As Reporting2.HeType)
        If style.FirstSectionTitle = 1 And GlobalSettings.CurrentSheetFormat.TitleSuppressed = False Then
            If GlobalSettings.CurrentSheetFormat.TitleMode = 0 Then
                WriteSectionTitleIfNeeded(style)
            ElseIf GlobalSettings.CurrentSheetFormat.TitleMode = 1 Then
                WriteBlankLine(style)
            End If
        End If

        Dim lastIndex As Integer
        Dim rowFormat As New Reporting2.TextFormat

        rowFormat.Font.Bold = style.Bold

        rowFormat.Font.FontName = GlobalSettings.CurrentTextLine.Font.FontName
        rowFormat.Font.Size = GlobalSettings.CurrentTextLine.Font.Size

        Dim rowText As String

        ' When FirstSectionTitle is -1 the row keeps the format's default colour and
        ' HighlightColor is left alone; otherwise the highlight is cleared and the style colour,
        ' or the colour built from FooterHeight, is used.
        If Not style.FirstSectionTitle = -1 Then
            GlobalSettings.HighlightColor = Nothing
            rowFormat.Color = If(Not style.Color = Nothing, style.Color, Color.FromArgb(GlobalSettings.FooterHeight))
        End If

        lastIndex = values.GetUpperBound(0)
        For index As Integer = 1 To lastIndex - 1
            rowText = rowText & FormatValue(values(index), precisions(index), "") & ", "
        Next
        rowText = rowText & FormatValue(values(lastIndex), precisions(lastIndex), "") & "], "

        ' An empty caption makes the row text serve as the caption too.
        If caption = "" Then

            AddSectionTarget(13L, rowText, rowText, rowFormat, style)
        Else
            AddSectionTarget(13L, rowText, caption, rowFormat, style)
        End If
    End Sub

    ''' <summary>
    ''' Writes up to two blank lines, each guarded by the same Anchored check, so none are written
    ''' once Anchored has reached MaxRowCount.
    ''' </summary>
    Public Sub WriteSectionTitleIfNeeded(ByVal style As Reporting2.HeType)
        If GlobalSettings.CurrentSheetFormat.Anchored < GlobalSettings.CurrentSheetFormat.MaxRowCount Then
            WriteBlankLine(style)
        End If
        If GlobalSettings.CurrentSheetFormat.Anchored < GlobalSettings.CurrentSheetFormat.MaxRowCount Then
            WriteBlankLine(style)
        End If
    End Sub

    ''' <summary>
    ''' Only exact equality with MaxRowCount stops the write; a value above it still writes a line.
    ''' </summary>
    Public Sub WriteBlankLine(ByVal style As Reporting2.HeType)
        If GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.MaxRowCount Then
            Exit Sub
        End If

        ' Element 0 stays unused, so the blank row is FormatValue of an empty string with
        ' precision 0 followed by "], ".
        Dim values(1) As Object
        Dim precisions(1) As Integer

        values(1) = ""
        precisions(1) = 0
        WriteStyledRow(values, precisions, style)
    End Sub

    Public Sub WriteFieldValues(ByVal value1 As String, ByVal format1 As CellFormat, ByVal value2 As String,
                            ByVal format2 As CellFormat, ByVal value3 As String, ByVal format3 As CellFormat, ByVal value4 As String,
                            ByVal format4 As CellFormat, ByVal value5 As String, ByVal format5 As CellFormat,
                            ByVal value6 As String, ByVal format6 As CellFormat, ByVal value7 As String, ByVal format7 As CellFormat)


        ' Each of the seven value and format pairs is written in order with its own colour and
        ' boldness, ", " after the first six and "], " after the seventh.
        Dim fieldText As String = FormatValue(value1, CType(format1.Value, _Precision), "") & ", "

        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format1.Color, format1.Bold)

        fieldText = FormatValue(value2, CType(format2.Value, _Precision), "") & ", "
        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format2.Color, format2.Bold)

        fieldText = FormatValue(value3, CType(format3.Value, _Precision), "") & ", "
        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format3.Color, format3.Bold)

        fieldText = FormatValue(value4, CType(format4.Value, _Precision), "") & ", "
        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format4.Color, format4.Bold)

        fieldText = FormatValue(value5, CType(format5.Value, _Precision), "") & ", "
        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format5.Color, format5.Bold)

        fieldText = FormatValue(value6, CType(format6.Value, _Precision), "") & ", "
        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format6.Color, format6.Bold)

        fieldText = FormatValue(value7, CType(format7.Value, _Precision), "") & "], "
        GlobalSettings.LastOutputForm.WriteNewLineColor(13, fieldText, format7.Color, format7.Bold)
    End Sub

    ''' <summary>
    ''' Finds, for each column of the table returned by Tables.GetItem(), the widest text bounds of
    ''' any line holding a character of its cells.
    ''' </summary>
    Private Sub MeasureColumnWidths()
        Dim widths((GlobalSettings.LastOutputForm.textControl1.Tables.GetItem().Columns.Count - 1)) As Integer
        Dim cell As TableCell
        Dim maxWidth As Integer
        Dim position As Integer

        ' Every character position in a cell is checked, so a cell spanning several lines is
        ' measured by its widest line; cell.Column is 1-based, hence the minus one.
        For Each cell In GlobalSettings.LastOutputForm.textControl1.Tables.GetItem().Cells
            maxWidth = 0
            For position = cell.Start To cell.Start + cell.Length - 1
                If GlobalSettings.LastOutputForm.textControl1.Lines.GetItem(position).TextBounds.Width > maxWidth Then
                    maxWidth = GlobalSettings.LastOutputForm.textControl1.Lines.GetItem(position).TextBounds.Width
                End If
            Next
            If maxWidth > widths.GetValue(cell.Column - 1) Then
                widths.SetValue(maxWidth, cell.Column - 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Measures column widths the same way as MeasureColumnWidths, then sets each measured column
    ''' to its widest text plus 300.
    ''' </summary>
    Private Sub ApplyColumnWidths(ByRef targetTable As Table, Optional ByVal widthLimit As Integer = 0)

        Dim widths((targetTable.Columns.Count - 1)) As Integer
        Dim cell As TableCell
        Dim maxWidth As Integer
        Dim position As Integer
        Dim column As Integer

        For Each cell In targetTable.Cells
            maxWidth = 0
            For position = cell.Start To cell.Start + cell.Length - 1
                If GlobalSettings.LastOutputForm.textControl1.Lines.GetItem(position).TextBounds.Width > maxWidth Then
                    maxWidth = GlobalSettings.LastOutputForm.textControl1.Lines.GetItem(position).TextBounds.Width
                End If
            Next
            If maxWidth > widths.GetValue(cell.Column - 1) Then
                widths.SetValue(maxWidth, cell.Column - 1)
            End If
        Next

        For column = 1 To targetTable.Columns.Count
            ' A width of 0 reads as False, so columns with no measured text keep their current
            ' width.
            If widths.GetValue(column - 1) Then
            Else
                Continue For
            End If

            ' A limit of 0 means no limit; with a measured width of 1200 and limit 0 the column
            ' becomes 1500, while with limit 1000 it keeps its current width.
            If widths.GetValue(column - 1) <= widthLimit Or widthLimit = 0 Then
                targetTable.Columns.GetItem(column).Width = widths.GetValue(column - 1) + 300
            End If
        Next
    End Sub
End Module

End Namespace
