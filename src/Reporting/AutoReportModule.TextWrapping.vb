' Wraps report text into lines that fit a measured print width and feeds lists, table rows and
' section titles through that wrapper, with a few string helpers alongside. WrapLines does the
' measuring with GDI+ on a Graphics taken from the last output form, and WrapTextToControlWidth
' derives its width from the default font size. The Append helpers wrap each item of a 1-based
' array and copy its tag, or its tag row, onto every line it produces. NormalizeBracketed,
' SplitByDelimiter and StripPrefixesAndSuffixes prepare or split values before they are printed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Module AutoReportModule
    Public Function NormalizeBracketed(ByVal value As Object, ByVal options As String) As Object
        If Not value Is Nothing Then
            Dim text As Object = value
            Dim tag As String
            ' ExtractTag receives text and tag by reference, so the tag it yields and the text
            ' left behind are what the steps below combine.
            ExtractTag(text, tag, True, True)

            ' Removes one outer pair of parentheses from options, so "(a,b)" becomes "a,b".
            If Left(options, 1) = "(" And Right(options, 1) = ")" Then options = Mid(options, 2, options.Length - 2)
            ' An extracted tag is appended after ",0,,": options "x" with tag "t" gives "x,0,,t",
            ' and an empty tag leaves options alone.
            tag = options + If(tag = "", "", ",0,," & tag)
            If tag = "" Then Return value

            ' Parentheses inside the combined tag are swapped for escape tokens, so the pair added
            ' next is the only bracket pair in front of the text.
            tag = Replace(tag, "(", "#0365#", 1, , CompareMethod.Binary)
            tag = Replace(tag, ")", "#0373#", 1, , CompareMethod.Binary)
            tag = "(" & tag & ")"
            text = tag & text
            Return text
        Else
            Return value
        End If

    End Function

    ''' <summary>
    ''' The separator actually used is returned through delimiter, so callers can rejoin or inspect
    ''' the parts.
    ''' </summary>
    Private Sub SplitByDelimiter(ByVal text As String, ByRef count As Integer, ByRef parts() As String, Optional ByRef delimiter As String = "")
        If InStr(text, ",") <> 0 Then
            delimiter = ","
            count = SeriesModule.SplitByAnyChar(text, delimiter, parts)
        Else
            ' Without a comma, the text is split on the single ChrW(20548) character instead.
            delimiter = ChrW(20548)
            count = SeriesModule.SplitByAnyChar(text, delimiter, parts)
        End If

        ' A result of one part gets a second try on spaces, kept only when every non-empty piece
        ' is numeric: "1 2 3" gives 3 parts, while "a b" falls back to one part holding the whole
        ' text.
        If count = 1 Then
            If InStr(Trim(text), " ") <> 0 Then
                delimiter = " "
                count = SeriesModule.SplitByAnyChar(Trim(text), delimiter, parts)
                For index As Integer = 1 To count
                    If parts(index) <> "" Then
                        If Not IsNumeric(parts(index)) Then
                            count = 1
                            ReDim parts(1)
                            parts(1) = text
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    Public Sub WrapTextToControlWidth(ByVal text As String, ByRef lineCount As Integer, ByRef lines() As String, Optional ByVal indent As Integer = 0, Optional ByVal style As FontStyle = FontStyle.Regular, Optional ByVal separator As String = " ", Optional ByVal widthAdjustment As Integer = 0)
        ' The width is the default font size less 0.25 in rounded print units, plus
        ' widthAdjustment, which table cells pass as a negative value to narrow a column.
        Dim maxWidth As Integer = ChartHelpers.ToPrintUnitsRounded(GetDefaultFontSize() - 0.25) + widthAdjustment
        WrapLines(text, maxWidth, lineCount, lines, indent, style, separator)
    End Sub


    ''' <summary>
    ''' Output is 1-based with element 0 unused; lineCount is always at least 1, and the text is
    ''' split only when it does not fit.
    ''' </summary>
    Public Sub WrapLines(ByVal text As String, ByVal maxWidth As Single, ByRef lineCount As Integer, ByRef lines() As String, Optional ByVal indent As Integer = 0, Optional ByVal style As FontStyle = FontStyle.Regular, Optional ByVal separator As String = "")
        Dim separators() As String
        Dim textFont As Font = Nothing
        Dim canvas As Graphics
        Dim candidate As String
        Dim partCount As Integer
        Dim parts() As String = Nothing
        Dim character As String

        ' The Graphics and the Font are both disposed in the Finally block, even when measuring or
        ' splitting throws.
        canvas = GlobalSettings.LastOutputForm.CreateGraphics()
        Try
        textFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, GlobalSettings.CurrentTextLine.Font.Size, style)

        ' The single-quote separator is a shorthand for Values.PrimaryText.
        If VB.UCase(separator) = "'" Then separator = Values.PrimaryText
        lineCount = 1
        ReDim lines(1)

        ' For separators in this list the separator stays at the end of each part, while any other
        ' separator is written at the start of the following line.
        separators = {StringTable.ReadString(163827), ChrW(20548), " (", ",", " - ", ",0,,"}
        ' With no separator given, a space is tried first, then three string-table alternatives in
        ' turn, and the first one found in the text is used; if none occurs, the separator is
        ' empty.
        If separator = "" Then
            separator = " "
            If InStr(text, separator) = 0 Then
                separator = StringTable.ReadString(393449)
                If InStr(text, separator) = 0 Then
                    separator = StringTable.ReadString(295317)
                    If InStr(text, separator) = 0 Then
                        separator = StringTable.ReadString(525878)
                        If InStr(text, separator) = 0 Then separator = ""
                    End If
                End If
            End If
        End If

        If canvas.MeasureString(text, textFont).Width >= maxWidth Then
            If separator = " " Then
                Dim madeReplacement As Boolean = False
                ' All occurrences of one string-table sequence are replaced before splitting on
                ' spaces; if any replacement happened, each part then has another string-table
                ' value turned back into spaces.
                Do While InStr(text, StringTable.ReadString(121311)) <> 0
                    madeReplacement = True
                    text = Replace(text, StringTable.ReadString(121311), StringTable.ReadString(533311), 1, , CompareMethod.Binary)
                Loop

                partCount = SeriesModule.SplitOnSpaces(text, parts)
                If madeReplacement Then
                    For partIndex As Integer = 1 To partCount
                        parts(partIndex) = Replace(parts(partIndex), StringTable.ReadString(388016), " ", 1, , CompareMethod.Binary)
                    Next
                End If

            Else
                partCount = SeriesModule.SplitByAnyChar(text, separator, parts)
            End If

            ' Greedy packing: each part is appended to the current line until the measured
            ' candidate reaches maxWidth.
            lineCount = 1
            For partIndex As Integer = 1 To partCount
                If System.Linq.Enumerable.Contains(separators, separator) Then
                    ' Example: separator "," in the list with parts "a", "b" builds "a," and then
                    ' "a,b", with no separator after the last part.
                    candidate = lines(lineCount) & parts(partIndex) + If(partIndex < partCount, separator, "")
                Else
                    ' The separator goes only between parts, never before the first part of a
                    ' line.
                    candidate = lines(lineCount) + If(lines(lineCount) = "", "", separator) & parts(partIndex)
                End If

                ' The first part never opens a new line, so a first part that is too wide is left
                ' to the character split below.
                If partIndex > 1 And canvas.MeasureString(candidate, textFont).Width >= maxWidth Then
                    lineCount = lineCount + 1
                    ReDim Preserve lines(lineCount)
                    ' A continuation line starts with indent spaces and drops the leading blanks
                    ' of its part.
                    If separator = " " Then
                        lines(lineCount) = Space(indent) & LTrim(parts(partIndex))
                    ElseIf System.Linq.Enumerable.Contains(separators, separator) Then
                        lines(lineCount) = Space(indent) & LTrim(parts(partIndex)) + If(partIndex < partCount, separator, "")
                    Else
                        lines(lineCount) = Space(indent) & separator & parts(partIndex)
                    End If
                Else
                    lines(lineCount) = candidate
                End If

                ' A line still wider than maxWidth is rebuilt one character at a time, and each
                ' character that would overflow opens a new line; these overflow lines get no
                ' indent, and later parts keep appending to the last of them.
                If canvas.MeasureString(lines(lineCount), textFont).Width > maxWidth Then
                    Dim charIndex As Integer = 0
                    Dim remainder As String = lines(lineCount)
                    lines(lineCount) = ""
                    Do
                        charIndex = charIndex + 1
                        character = Mid(remainder, charIndex, 1)
                        If canvas.MeasureString(lines(lineCount) + character, textFont).Width <= maxWidth Then
                            lines(lineCount) += character
                        Else
                            lineCount = lineCount + 1
                            ReDim Preserve lines(lineCount)
                            lines(lineCount) = character
                        End If
                    Loop While charIndex < remainder.Length
                End If
            Next
        Else
            lines(1) = text
        End If

        Finally
            If textFont IsNot Nothing Then textFont.Dispose()
            canvas.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Tags are per item on input and per line on output; count restarts at 0, and items that are
    ''' blank after trimming are skipped unless toTrim is False.
    ''' </summary>
    Public Sub AppendWrappedItems(ByVal items() As Object, ByRef count As Integer, ByRef lines() As Object, ByRef tags() As String, Optional ByVal indent As Integer = 0, Optional ByVal toTrim As Boolean = True, Optional ByVal style As FontStyle = FontStyle.Regular)
        Dim itemCount As Integer
        Dim lineCount As Integer, originalTags() As String, itemLines() As String

        ' Element 0 is unused, so an array holding only that element yields no items.
        itemCount = items.GetUpperBound(0)
        ReDim itemLines(0)
        ' The clone is needed because tags(count) is overwritten while later items still need
        ' their own tags: if item 1 wraps into 2 lines, tags(2) is replaced before item 2 reads
        ' it.
        originalTags = CType(tags.Clone(), String())
        count = 0
        If itemCount > 0 Then
            For itemIndex As Integer = 1 To itemCount
                If Len(Trim(CStr(items(itemIndex)))) > 0 Or Not toTrim Then
                    WrapTextToControlWidth(CStr(items(itemIndex)), lineCount, itemLines, indent, style)
                    ReDim Preserve lines(count + lineCount)
                    ReDim Preserve tags(count + lineCount)
                    For lineIndex As Integer = 1 To lineCount
                        count = count + 1
                        lines(count) = itemLines(lineIndex)
                        tags(count) = originalTags(itemIndex)
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A row containing the cell delimiter from the string table is wrapped cell by cell and
    ''' rejoined line by line, so the cells stay side by side under the ruler.
    ''' </summary>
    Public Sub AppendWrappedTableRows(ByVal items() As Object, ByRef count As Integer, ByRef lines() As Object, ByRef tags(,) As String, ByVal ruler As Reporting2.RulerType, ByVal separators() As String, Optional ByVal indent As Integer = 0, Optional ByVal skipEmpty As Boolean = True, Optional ByVal style As FontStyle = FontStyle.Regular)
        Dim cells() As String
        Dim originalTags(,) As String
        Dim rowLines() As String, cellLines() As String
        Dim itemCount As Integer
        Dim cellCount As Integer, rowLineCount As Integer, cellLineCount As Integer

        itemCount = items.GetUpperBound(0)
        ' Resized so that separators(itemIndex) exists for every item.
        ReDim Preserve separators(itemCount)
        ReDim rowLines(0)
        ' Cloned for the same reason as in AppendWrappedItems, since rows of tags are overwritten
        ' as lines are appended.
        originalTags = CType(tags.Clone(), String(,))
        ReDim cells(0)
        ReDim cellLines(0)
        count = 0
        If itemCount > 0 Then
            For itemIndex As Integer = 1 To itemCount
                If Len(Trim(CStr(items(itemIndex)))) > 0 Or Not skipEmpty Then
                    If InStr(CStr(items(itemIndex)), StringTable.ReadString(279731)) > 0 Then
                        rowLineCount = 1
                        cellCount = SeriesModule.SplitByAnyChar(CStr(items(itemIndex)), StringTable.ReadString(279731), cells)
                        For cellIndex As Integer = 1 To cellCount
                            ' The first cell uses the full width, and cell k narrows it by
                            ' ruler.TB(k-2) converted to print units, so cell 3 uses TB(1). This
                            ' first pass only finds the largest line count among the cells.
                            WrapTextToControlWidth(cells(cellIndex), cellLineCount, cellLines, indent, style, separators(itemIndex), If(cellIndex > 1, -ChartHelpers.MinutesToPrintUnits(CInt(ruler.TB(cellIndex - 2))), 0))
                            rowLineCount = SpecialFunctions.Max(rowLineCount, cellLineCount)
                        Next
                        ' The second pass wraps each cell again, because cellLines keeps only the
                        ' last cell's result.
                        ReDim rowLines(rowLineCount)
                        For cellIndex As Integer = 1 To cellCount
                            WrapTextToControlWidth(cells(cellIndex), cellLineCount, cellLines, indent, style, separators(itemIndex), If(cellIndex > 1, -ChartHelpers.MinutesToPrintUnits(CInt(ruler.TB(cellIndex - 2))), 0))
                            For lineIndex As Integer = 1 To cellLineCount
                                rowLines(lineIndex) &= cellLines(lineIndex) & If(cellIndex < cellCount, StringTable.ReadString(279731), "")
                            Next
                            ' Cells with fewer lines than the row still add their delimiter, so
                            ' the columns stay aligned on every line.
                            For lineIndex As Integer = cellLineCount + 1 To rowLineCount
                                rowLines(lineIndex) &= If(cellIndex < cellCount, StringTable.ReadString(279731), "")
                            Next
                        Next
                    Else
                        WrapTextToControlWidth(CStr(items(itemIndex)), rowLineCount, rowLines, indent, style)
                    End If
                    ReDim Preserve lines(count + rowLineCount)
                    ' Grows the tag rows to the new line count while keeping the existing column
                    ' count.
                    ColorPalette.ResizeMatrix(count + rowLineCount, tags.GetUpperBound(1), tags)

                    For lineIndex As Integer = 1 To rowLineCount
                        count = count + 1
                        lines(count) = rowLines(lineIndex)
                        For column As Integer = 1 To tags.GetUpperBound(1)
                            tags(count, column) = originalTags(itemIndex, column)
                        Next
                    Next
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Works like AppendWrappedItems, but without tags.
    ''' </summary>
    Public Sub AppendWrappedStrings(ByVal items() As Object, ByRef count As Integer, ByRef lines() As String, Optional ByVal indent As Integer = 0, Optional ByVal skipEmpty As Boolean = True, Optional ByVal style As FontStyle = FontStyle.Regular)
        Dim itemCount As Integer
        Dim lineCount As Integer, itemLines() As String

        itemCount = items.GetUpperBound(0)
        ReDim itemLines(0)
        count = 0
        If itemCount > 0 Then
            For itemIndex As Integer = 1 To itemCount
                If Len(Trim(CStr(items(itemIndex)))) > 0 Or Not skipEmpty Then
                    WrapTextToControlWidth(CStr(items(itemIndex)), lineCount, itemLines, indent, style)
                    ReDim Preserve lines(count + lineCount)
                    For lineIndex As Integer = 1 To lineCount
                        count = count + 1
                        lines(count) = itemLines(lineIndex)
                    Next
                End If
            Next
        End If
    End Sub

    Public Sub AddSectionEntries(ByVal title As Object, ByVal rest As Object, ByVal label As String, ByVal unit As String, ByRef header As Reporting2.HeType)
        Dim text As String = CStr(title)

        ' The unit is added to the printed title only when LegendFontSize is 0, while the label
        ' below always gets it.
        If GlobalSettings.LegendFontSize = 0 And unit <> "" Then text = text & " (" & unit & StringTable.ReadString(37224)

        ' A string-table suffix marks the title when header.FirstSectionTitle is 0 on entry.
        If header.FirstSectionTitle = 0 Then text = text & StringTable.ReadString(295487)
        Dim sectionLabel As String
        sectionLabel = label
        If sectionLabel = "" Then sectionLabel = CStr(title)
        If unit <> "" Then sectionLabel = sectionLabel & " (" & unit & StringTable.ReadString(37224)
        Dim entries(1) As Object
        entries(1) = text
        Dim widths(1) As Integer
        widths(1) = 0

        Dim lines(0) As String
        Dim lineCount As Integer
        WrapTextToControlWidth(text, lineCount, lines, 0, FontStyle.Bold)
        Dim lineIndex As Integer, restIndex As Integer
        For lineIndex = 1 To lineCount
            entries(1) = lines(lineIndex)
            ' From the second wrapped line on, the sheet format is put into continuation mode 2
            ' before the line is written.
            If lineIndex >= 2 Then GlobalSettings.CurrentSheetFormat.ContinuationMode = 2
            WriteSectionTitle(entries, sectionLabel, widths, header)
            ' The flag is cleared after each written line, so later calls skip the suffix added
            ' above.
            header.FirstSectionTitle = 0
        Next

        ' The rest text is wrapped and written with the same label and header, without touching
        ' the continuation mode again.
        If rest <> "" Then
            WrapTextToControlWidth(CStr(rest), lineCount, lines, 0, FontStyle.Bold)
            For restIndex = 1 To lineCount
                entries(1) = lines(restIndex)
                WriteSectionTitle(entries, sectionLabel, widths, header)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Strips known prefixes and suffixes around a number and reports them through prefix and
    ''' suffix; an empty value returns before both are reset, so they keep whatever the caller
    ''' passed in.
    ''' </summary>
    Public Sub StripPrefixesAndSuffixes(ByRef value As Object, ByRef prefix As String, ByRef suffix As String, ByVal prefixes() As String, ByVal suffixes() As String)
        Dim text As String = CStr(value)
        If text = "" Then Return

        prefix = ""
        suffix = ""

        Try
            Dim candidatePrefix As String
            ' Prefixes are tried in array order, each at most once, and the spaces after a match
            ' are moved into prefix.
            For Each candidatePrefix In prefixes
                If VB.Left(text, candidatePrefix.Length) = candidatePrefix Then
                    prefix = prefix + candidatePrefix
                    text = VB.Right(text, text.Length - candidatePrefix.Length)
                    Do While VB.Left(text, 1) = " "
                        prefix = prefix + " "
                        text = VB.Right(text, text.Length - 1)
                    Loop
                End If
            Next

            Dim candidateSuffix As String
            ' Suffixes are matched from the end in array order, and each match and its leading
            ' spaces go in front of what has already been collected.
            For Each candidateSuffix In suffixes
                If VB.Right(text, candidateSuffix.Length) = candidateSuffix Then
                    suffix = candidateSuffix & suffix
                    text = VB.Left(text, text.Length - candidateSuffix.Length)
                    Do While VB.Right(text, 1) = " "
                        suffix = " " & suffix
                        text = VB.Left(text, text.Length - 1)
                    Loop
                End If
            Next

            ' Example: "$ 12%" with prefixes {"$"} and suffixes {"%"} gives prefix "$ ", suffix
            ' "%" and value "12". A value is replaced only when something was stripped, and a
            ' remainder that is not numeric clears both outputs and leaves the value untouched.
            If IsNumeric(text) Then
                If prefix = "" = False Or suffix = "" = False Then
                    value = text
                End If
            Else
                prefix = ""
                suffix = ""
            End If
        Catch ex As Exception
            ' Any exception during matching also clears both outputs, so callers see no partial
            ' match.
            prefix = ""
            suffix = ""
        End Try
    End Sub


End Module
End Namespace
