' Lays out the cells of one report table on a tab ruler. It moves tab stops for columns whose tags
' carry span markers and tags the empty cells around them, wraps long cell text into extra table
' rows, and measures text to size columns. WrapCellText drives the wrapping: for each cell it runs
' AdjustTabStops on a one-row copy of the row to find that row's effective tab stops, and reads
' per-cell settings with ParseFieldValue. The measuring routines draw with a Graphics from
' GlobalSettings.LastOutputForm and a font from GlobalSettings.CurrentTextLine, so both must be
' set before they are called. Column c uses ruler index c - 2 throughout, so column 1 has no tab
' stop of its own.
Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Finds the columns of one row whose tags hold either span marker and adjusts a clone of the
    ''' ruler for them. It tags the empty cells around those columns, gives those tagged cells the
    ''' tab stop of the next untagged column to their right, and can rewrite span headings. It
    ''' returns how many markers were found, and a column holding both markers counts twice.
    ''' </summary>
    Private Function AdjustTabStops(
                                    ByVal row As Integer,
                                    ByVal colCount As Integer,
                                    ByRef values As Object(,),
                                    ByRef tags As String(,),
                                    ByRef widths As Single(),
                                    ByRef gap As Single,
                                    ByRef ruler As Reporting2.RulerType,
                                    ByRef header As Reporting2.HeType,
                                    ByVal applyRuler As Boolean,
                                    Optional ByVal processSpans As Boolean = True
                                    ) As Integer

        ' Used 1-based: spanCols(1..spanCount) holds marked columns in left-to-right order, and a
        ' column can be listed twice.
        Dim spanCols(colCount) As Integer
        Dim spanCount As Integer = 0
        Dim col As Integer = 1
        Dim lastCol As Integer
        Dim newRuler As Reporting2.RulerType
        Dim shiftIn, shiftOut As Single
        Dim spanIndex As Integer
        Dim lastTab As Single
        Dim spanNo, tagCol, partCount, lastStyle, tagPos As Integer
        Dim parts As String()
        Dim scanCol, spanStart, spanWidth As Integer
        Dim spanText, tagText As String

        For col = 1 To colCount
            If tags(row, col) <> "" Then
                If ContainsTag(tags(row, col), StringTable.ReadString(533011)) Then
                    spanCount = spanCount + 1
                    spanCols(spanCount) = col
                End If

                If ContainsTag(tags(row, col), StringTable.ReadString(532859)) Then
                    spanCount = spanCount + 1
                    spanCols(spanCount) = col
                End If
            End If
        Next

        If spanCount >= 1 Then

            ' All edits go to a clone, so the caller's ruler changes only at the end, and only
            ' when applyRuler is False.
            newRuler = ruler.Clone
            For spanNo = 1 To spanCount
                ' Column 1 is skipped because it has no ruler entry at index c - 2.
                If spanCols(spanNo) >= 2 Then
                    If ContainsTag(tags(row, (spanCols(spanNo))), StringTable.ReadString(533316)) Then
                        If newRuler.Style(spanCols(spanNo) - 2) = 1 Then
                            ' The stop moves right by the previous column's width less 100, plus
                            ' the parsed shift. For example, TB 1000, width 600 and shift 20 give
                            ' 1000 + 600 - 100 + 20 = 1520, and the style becomes 2.
                            shiftIn = ParseFieldValue(4, tags(row, (spanCols(spanNo))))
                            newRuler.TB(spanCols(spanNo) - 2) += widths(spanCols(spanNo) - 1) - 100 + shiftIn
                            newRuler.Style(spanCols(spanNo) - 2) = 2
                        End If
                    ElseIf ContainsTag(tags(row, (spanCols(spanNo))), StringTable.ReadString(533327)) Then
                        If newRuler.Style(spanCols(spanNo) - 2) = 2 Then
                            ' The stop moves left by the previous column's width less 100, less
                            ' the shift, and the style returns to 1. For example, TB 1520, width
                            ' 600 and shift 20 give 1520 - 480 = 1040.
                            shiftOut = ParseFieldValue(4, tags(row, (spanCols(spanNo))))
                            newRuler.TB(spanCols(spanNo) - 2) -= widths(spanCols(spanNo) - 1) - 100 - shiftOut
                            newRuler.Style(spanCols(spanNo) - 2) = 1
                        End If
                    End If
                End If
            Next

            ' spanIndex points at the next marked column. Cells before it that have no value and
            ' no tag get the tag from string 533002. Reaching a marked column advances the
            ' pointer, but never beyond the last marked column.
            spanIndex = 1
            For scanCol = 1 To colCount
                If scanCol < spanCols(spanIndex) Then
                    If values(row, scanCol) = "" And tags(row, scanCol) = "" Then
                        tags(row, scanCol) = StringTable.ReadString(533002)
                    End If
                ElseIf scanCol = spanCols(spanIndex) Then
                    If spanIndex < spanCount Then
                        spanIndex = spanIndex + 1
                    End If
                ElseIf scanCol > spanCols(spanIndex) Then
                    ' Past the last marked column, empty cells are tagged until the first cell
                    ' with a value or a tag, which ends the scan.
                    If values(row, scanCol) = "" And tags(row, scanCol) = "" Then
                    Else
                        Exit For
                    End If

                    tags(row, scanCol) = StringTable.ReadString(533002)
                End If
            Next


            ' Walks right to left, so each tagged cell takes the stop and style of the nearest
            ' untagged column to its right. Tagged cells at the right end, with nothing untagged
            ' after them, get stop 0 and style 0.
            lastTab = 0
            lastStyle = 0
            For lastCol = colCount To 2 Step -1
                If tags(row, lastCol) = StringTable.ReadString(533002) Then
                    If lastCol >= 2 Then
                        newRuler.TB(lastCol - 2) = lastTab
                        newRuler.Style(lastCol - 2) = lastStyle
                    End If
                Else
                    lastTab = newRuler.TB(lastCol - 2)
                    lastStyle = newRuler.Style(lastCol - 2)
                End If
            Next

            ' Only the 532859 marker triggers this. ComputeSpanHeading returns the heading text
            ' and can update the ruler clone.
            If processSpans Then
                For tagCol = 1 To colCount
                    If tags(row, tagCol) <> "" Then
                        If ContainsTag(tags(row, tagCol), StringTable.ReadString(532859)) Then

                            spanStart = tagCol
                            spanWidth = 0
                            ComputeSpanHeading(tags(row, tagCol), widths, gap, header.AutoReport.FixedColumnSpacings, spanText, spanStart, spanWidth, newRuler)

                            ReDim parts(0)
                            ' The tag keeps only its first separator-delimited part, followed by
                            ' the new heading text. Any later parts are dropped, and a tag with no
                            ' separator is left unchanged.
                            partCount = SeriesModule.SplitByAnyChar(tags(row, tagCol), StringTable.ReadString(261249), parts)
                            If partCount > 1 Then
                                tags(row, tagCol) = parts(1) & StringTable.ReadString(261249) & spanText
                            End If

                            ' The marker is searched in upper case, so it matches in any letter
                            ' case. The four characters found there are replaced by the 533011
                            ' marker, which turns this span into the other kind.
                            tagPos = InStr(UCase(tags(row, tagCol)), StringTable.ReadString(532859))
                            tagText = Mid(tags(row, tagCol), tagPos, 4)
                            tags(row, tagCol) = Replace(tags(row, tagCol), tagText, StringTable.ReadString(533011))
                        End If
                    End If
                Next
            End If

            ' Either pushes the adjusted stops into the paragraph through header, or hands them
            ' back through ruler for the caller to use.
            If applyRuler Then
                Call ApplyTabsToParagraph(newRuler, header)
            Else
                ruler = newRuler.Clone
            End If
        End If

        Return spanCount
    End Function

    ''' <summary>
    ''' Reads one setting from a cell tag. It takes the tag's first separator-delimited part, splits
    ''' it into pieces, and uses only the first piece holding the 533011 marker. Position 2 gives an
    ''' Integer, 3 a String and 4 a Single. When no piece matches, the piece has fewer than field
    ''' entries, or the entry is not numeric for 2 or 4, the result is the default 0, "" or 0.0F.
    ''' Any other field number returns Nothing.
    ''' </summary>
    Private Function ParseFieldValue(ByVal field As Integer, ByVal tag As String) As Object

        Dim value As Object = Nothing
        Select Case field
            Case 2
                value = 0
            Case 3
                value = ""
            Case 4
                value = 0.0F
        End Select

        Dim parts() As String
        Dim count As Integer = SeriesModule.SplitByAnyChar(tag, StringTable.ReadString(261249), parts)
        ' parts(1) is the first part, because the results of SplitByAnyChar are read 1-based here
        ' and in AdjustTabStops.
        count = SeriesModule.SplitByAnyChar(parts(1), StringTable.ReadString(78222), parts)
        For k As Integer = 1 To count
            If ContainsTag(parts(k), StringTable.ReadString(533011)) Then

                ' The piece is split into parts, and the loop ends after this match either way, so
                ' replacing the parts array does not disturb the loop.
                count = SeriesModule.SplitByAnyChar(parts(k), StringTable.ReadString(244243), parts)
                If count < field Then
                    Exit For
                End If
                Select Case field
                    Case 2
                        If IsNumeric(parts(field)) Then value = CInt(parts(field))
                    Case 3
                        value = parts(field)
                    Case 4
                        If IsNumeric(parts(field)) Then value = CSng(parts(field))
                End Select

                Exit For
            End If
        Next
        Return value
    End Function

    ''' <summary>
    ''' Converts text width into a count of default-size columns. The text is measured in the
    ''' current text line's font with the given style, then the width is divided by the default font
    ''' size plus 0.5 in print units and rounded up.
    ''' </summary>
    Public Function MeasureTextColumns(ByVal text As String, ByVal style As System.Drawing.FontStyle) As Integer
        Dim columnWidth As Integer = ChartHelpers.ToPrintUnitsRounded(GetDefaultFontSize() + 0.5)
        Dim g As System.Drawing.Graphics = GlobalSettings.LastOutputForm.CreateGraphics
        Dim textFont As New System.Drawing.Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), style)

        Dim textWidth As Single = (g.MeasureString(text, textFont).Width)
        g.Dispose()
        textFont.Dispose()

        ' For example, a measured width of 250 with a column width of 100 gives Ceiling(2.5) = 3
        ' before MeasureWidth is applied.
        Return SpecialFunctions.MeasureWidth(1, CInt(Math.Ceiling(textWidth / columnWidth)))

    End Function

    Public Function GetRowHeight() As Single

        ' Scales 375 by the font size over 10 and clamps the result to 50..375. Size 8 gives 300,
        ' size 12 gives 450 and is capped at 375, and size 1 gives 37.5 and is raised to 50.
        GetRowHeight = 375 * (GlobalSettings.CurrentTextLine.Font.Size / 10)
        If GetRowHeight > 375 Then GetRowHeight = 375
        If GetRowHeight < 50 Then GetRowHeight = 50

    End Function

    ''' <summary>
    ''' Wraps the text of marked cells and turns each row that needs several lines into that many
    ''' table rows. values, tags and rowCount grow in place. Mode 0 matches the 533336 marker and
    ''' treats the text as formatted, and mode 1 matches the 533011 marker.
    ''' </summary>
    Public Sub WrapCellText(
                        ByVal mode As Integer,
                        ByVal colCount As Integer,
                        ByRef values As Object(,),
                        ByRef tags As String(,),
                        ByRef rowCount As Integer,
                        ByRef widths As Single(),
                        ByRef gap As Single,
                        ByRef ruler As Reporting2.RulerType,
                        ByRef header As Reporting2.HeType
                        )

        ' The loop below always processes at least row 1, so empty input must be rejected here.
        If rowCount = 0 Then Exit Sub
        If values Is Nothing Then Exit Sub

        Dim isFormatted As Boolean
        Dim lineCount, maxLines As Integer
        Dim row As Integer = 0
        Dim marker As String
        Dim expanded(0, 0) As String

        Select Case mode
            Case 0
                marker = StringTable.ReadString(533336)
                isFormatted = True
            Case 1
                marker = StringTable.ReadString(533011)
                isFormatted = False
        End Select

        'USED TO EXPAND MULTI-LINE HEADINGS
        Dim idx As Integer
        ' row is 1-based. When a row expands, row jumps past its new lines so they are not wrapped
        ' again.
        Do
            row = row + 1
            maxLines = 1
            lineCount = 1

            ' Reset for every row. Index 1 is the row itself and later indexes are its added
            ' lines.
            ReDim expanded(1, colCount)

            For col As Integer = 1 To colCount
                If (ContainsTag(tags(row, col), marker)) Then
                    ' Cells that also carry the 533347 marker are never wrapped.
                    If Not ContainsTag(tags(row, col), StringTable.ReadString(533347)) Then

                        Dim lines(0) As String
                        Dim style As System.Drawing.FontStyle = FontStyle.Regular
                        If ContainsTag(tags(row, col), StringTable.ReadString(529810)) Then style = System.Drawing.FontStyle.Bold

                        Dim cellValue As Object
                        Dim tag As String = tags(row, col)
                        ' ApplyFormatTags receives a clone of header, so per-cell formatting
                        ' cannot change the shared header.
                        Dim cellHeader As Reporting2.HeType = header.Clone
                        ApplyFormatTags(cellValue, tag, cellHeader, isFormatted)

                        If Not cellValue Is Nothing Then

                            Dim fieldNo As Integer = ParseFieldValue(2, tag)
                            Dim fieldFormat As String = CStr(ParseFieldValue(3, tag))

                            Dim scanCol As Integer
                            Dim wrapWidth, nextTab As Single
                            Dim nextCol As Integer
                            Dim spans As Integer
                            Dim rowTags(,) As String
                            Dim rowValues(,) As Object
                            Dim rowRuler As Reporting2.RulerType

                            Dim align As MatrixPrintHelpers.Defaults
                            Dim nextAlign As MatrixPrintHelpers.Defaults
                            Dim thisTab As Single

                            ' Zero width means no neighbouring stop limits the text, so it is
                            ' wrapped to the control width instead.
                            If col = colCount Then
                                'CASE 2: LAST COLUMN
                                wrapWidth = 0
                            Else
                                ' AdjustTabStops marks and tags cells, so it works on a one-row
                                ' copy to leave the real row untouched until wrapping is done.
                                ReDim rowValues(1, colCount)
                                ReDim rowTags(1, colCount)
                                For scanCol = 1 To colCount
                                    rowValues(1, scanCol) = values(row, scanCol)
                                    rowTags(1, scanCol) = tags(row, scanCol)
                                Next
                                rowRuler = ruler.Clone
                                spans = AdjustTabStops(1, colCount, rowValues, rowTags, widths, gap, rowRuler, header, False, Not isFormatted)

                                ' Style minus one gives the alignment. Column 1 always counts as
                                ' left-aligned at position 0.
                                If (col > 1) Then
                                    thisTab = rowRuler.TB(col - 2)
                                    align = CType(rowRuler.Style(col - 2) - 1, MatrixPrintHelpers.Defaults)
                                Else
                                    thisTab = 0
                                    align = MatrixPrintHelpers.Defaults.Left
                                End If

                                nextCol = 0
                                nextTab = 0
                                ' A left-aligned cell may extend to the next distinct nonzero stop
                                ' on its right. When that next column is also left-aligned, half
                                ' the gap is left free.
                                If align = MatrixPrintHelpers.Defaults.Left Then
                                    'BOTTOM CELL
                                    For scanCol = col + 1 To colCount
                                        If (Not (rowRuler.TB(scanCol - 2) = 0) And Not (rowRuler.TB(scanCol - 2) = thisTab)) Then
                                            nextCol = scanCol
                                            nextTab = rowRuler.TB(scanCol - 2)
                                            nextAlign = CType(rowRuler.Style(scanCol - 2) - 1, MatrixPrintHelpers.Defaults)
                                            Exit For
                                        End If
                                    Next
                                    ' For example, thisTab 1000, nextTab 2500 and gap 200 with a
                                    ' left-aligned next column give 2500 - 1000 - 100 = 1400
                                    ' before conversion to print units.
                                    If nextCol = 0 Then wrapWidth = 0 Else _
                                    If nextAlign = MatrixPrintHelpers.Defaults.Left Then wrapWidth = ChartHelpers.MinutesToPrintUnits(CInt(nextTab - thisTab - (gap / 2))) Else wrapWidth = ChartHelpers.MinutesToPrintUnits(CInt(nextTab - thisTab))
                                Else
                                    'TOP CELL
                                    For scanCol = col - 1 To 2 Step -1
                                        If (Not (rowRuler.TB(scanCol - 2) = 0) And Not (rowRuler.TB(scanCol - 2) = thisTab)) Then
                                            nextCol = scanCol
                                            nextTab = rowRuler.TB(scanCol - 2)
                                            nextAlign = CType(rowRuler.Style(scanCol - 2) - 1, MatrixPrintHelpers.Defaults)
                                            Exit For
                                        End If
                                    Next
                                    ' A cell that is not left-aligned extends left to the nearest
                                    ' distinct stop. When there is none, it can take the whole
                                    ' space from 0, unless column 1 holds a value, in which case
                                    ' column 1's width and half the gap are taken off.
                                    If nextCol = 0 Then
                                        Dim firstValue As Object = rowValues(1, 1)
                                        Dim firstTag As String = rowTags(1, 1)
                                        ApplyFormatTags(firstValue, firstTag, cellHeader, False)
                                        If firstValue Is Nothing Then
                                            wrapWidth = ChartHelpers.MinutesToPrintUnits(CInt(thisTab))
                                        Else
                                            wrapWidth = ChartHelpers.MinutesToPrintUnits(CInt(thisTab - widths(0) - (gap / 2)))
                                        End If
                                    Else
                                        ' Half the gap is left free only when the stop to the left
                                        ' is centred. Otherwise the full distance between the
                                        ' stops is used.
                                        If nextAlign = MatrixPrintHelpers.Defaults.Center Then wrapWidth = ChartHelpers.MinutesToPrintUnits(CInt(thisTab - nextTab - (gap / 2))) Else wrapWidth = ChartHelpers.MinutesToPrintUnits(CInt(thisTab - nextTab))
                                    End If

                                End If

                            End If

                            If wrapWidth > 0 Then
                                Call WrapLines(CStr(cellValue), wrapWidth, lineCount, lines, fieldNo, style, fieldFormat)
                            Else
                                ' For columns after the first, the offset is the negative of the
                                ' column's stop in the caller's ruler, not in the adjusted copy.
                                Call WrapTextToControlWidth(CStr(cellValue), lineCount, lines, fieldNo, style, fieldFormat, If(col > 1, -(ChartHelpers.MinutesToPrintUnits(CInt(ruler.TB(col - 2)))), 0))
                            End If

                            ' Only cells that wrap onto several lines produce expanded tags. A
                            ' single-line cell keeps its original tag. Each line's tag is the cell
                            ' tag, the separator, and that line's text.
                            If lineCount > 1 Then
                                If lineCount > maxLines Then
                                    maxLines = lineCount
                                    ColorPalette.ResizeArray(maxLines, colCount, expanded)
                                End If

                                For idx = 1 To lineCount
                                    'IF THE HEADING WAS EXPANDED ADD THE VALUE TO THE ADDITIONAL LINE
                                    expanded(idx, col) = tag & StringTable.ReadString(261249) & lines(idx)
                                Next
                            End If

                        End If

                    End If
                End If
            Next

            If maxLines > 1 Then
                'ADD ADDITIONAL ROWS AS REQUIRED
                Dim newRowCount As Integer = rowCount + maxLines - 1
                ' The arrays grow by maxLines - 1 rows. Existing rows are then moved down starting
                ' from the bottom, so no row is overwritten before it is copied.
                ColorPalette.ResizeArray(newRowCount, colCount, values)
                ColorPalette.ResizeArray(newRowCount, colCount, tags)

                ' For example, with rowCount 10 and row 3 wrapping to 3 lines, rows 10 to 4 move
                ' to 12 to 6, which leaves rows 4 and 5 free.
                For idx = rowCount To row + 1 Step -1
                    For col As Integer = 1 To colCount
                        values(idx + maxLines - 1, col) = values(idx, col)
                        tags(idx + maxLines - 1, col) = tags(idx, col)
                    Next
                Next

                ' New lines copy a cell's value and tag only where the row's value equals string
                ' 244252. All other cells on those lines start blank.
                For idx = 2 To maxLines
                    For col As Integer = 1 To colCount
                        If values(row, col) = StringTable.ReadString(244252) Then
                            values(row + idx - 1, col) = values(row, col)
                            tags(row + idx - 1, col) = tags(row, col)
                        Else
                            values(row + idx - 1, col) = ""
                            tags(row + idx - 1, col) = ""
                        End If
                    Next
                Next

                For lineNo As Integer = 1 To maxLines
                    For col As Integer = 1 To colCount
                        If expanded(lineNo, col) <> "" Then tags(row + lineNo - 1, col) = expanded(lineNo, col)
                    Next
                Next

                ' In unformatted mode, the first cell's tag is prefixed with a marker and the line
                ' count, so later code can tell how many rows belong together.
                If Not isFormatted Then tags(row, 1) = StringTable.ReadString(532734) & maxLines & tags(row, 1)

                'CHANGE THE TOTAL NUMBER OF ROW (SO THAT IT TAKES INTO ACCOUNT THE EXPANDED MULTI-LINE HEADINGS
                rowCount = newRowCount

                'UPDATE THE COUNTER
                row = row + (maxLines - 1)
            End If

        Loop While row < rowCount

    End Sub

    ''' <summary>
    ''' Widens width to fit the widest marked text in column col. Only column 1 and columns whose
    ''' ruler style is 1 are measured. The result is the column's stop plus the text width, capped
    ''' at the default font size minus 0.5 and never smaller than the incoming width.
    ''' </summary>
    Public Sub MeasureColumnWidth(
                    ByVal rowCount As Integer,
                    ByVal col As Integer,
                    ByRef width As Double,
                    ByRef ruler As Reporting2.RulerType,
                    ByRef tags As String(,),
                    ByRef header As Reporting2.HeType
                    )

        Try

            Dim measure As Boolean = False
            If col >= 2 Then
                Select Case ruler.Style(col - 2)
                    Case 1

                        measure = True

                End Select
            ElseIf col = 1 Then
                measure = True
            End If

            Dim oldWidth As Double = width
            If measure Then

                Dim boldFont As System.Drawing.Font
                Dim regularFont As System.Drawing.Font
                Dim text As String

                Dim textWidth As Single
                Dim g As System.Drawing.Graphics
                Dim maxWidth As Double
                Dim tag As String

                ' The inner Try has no Catch. Its Finally disposes the drawing objects, and then
                ' any error reaches the outer Catch.
                Try
                g = GlobalSettings.LastOutputForm.CreateGraphics
                regularFont = New System.Drawing.Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Regular)
                boldFont = New System.Drawing.Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Bold)

                Dim r As Integer
                For r = 1 To rowCount

                    tag = tags(r, col)
                    ApplyFormatTags(text, tag, header, False)

                    ' Only rows whose tag holds the 533011 marker count toward the width, measured
                    ' in bold when the tag holds the 529810 marker.
                    If ContainsTag(tag, StringTable.ReadString(533011)) Then
                        If ContainsTag(tag, StringTable.ReadString(529810)) Then
                            textWidth = g.MeasureString(text, boldFont).Width
                        Else
                            textWidth = g.MeasureString(text, regularFont).Width
                        End If
                        maxWidth = Math.Max(maxWidth, textWidth)
                    End If

                Next
                Finally
                    If g IsNot Nothing Then g.Dispose()
                    If regularFont IsNot Nothing Then regularFont.Dispose()
                    If boldFont IsNot Nothing Then boldFont.Dispose()
                End Try

                If maxWidth > 0 Then
                    ' The column's stop (0 for column 1) is added to the text width converted with
                    ' FromPrintUnits and DaysToMinutes, and the sum is converted back with
                    ' MinutesToDays before the cap and floor.
                    width = If(col >= 2, ruler.TB(col - 2), 0) + ChartHelpers.DaysToMinutes(ChartHelpers.FromPrintUnits(CInt(maxWidth)))
                    width = ChartHelpers.MinutesToDays(width)
                    width = Math.Min(width, GetDefaultFontSize() - 0.5)
                    width = Math.Max(oldWidth, width)
                End If

            End If

        Catch ex As Exception
            ' On any failure the width becomes the cap value, whatever width was passed in.
            width = GetDefaultFontSize() - 0.5
        End Try

    End Sub

    ''' <summary>
    ''' Strips the tag from a copy of the value with ExtractTag, measures the remaining text in the
    ''' current font with the given style, and converts the pixel width with FromPrintUnits. The
    ''' width is first rounded to an integer by CInt.
    ''' </summary>
    Public Function MeasureTextWidth(ByVal value As Object, ByVal style As System.Drawing.FontStyle) As Double
        Dim width As Double = 0
        Dim g As System.Drawing.Graphics = GlobalSettings.LastOutputForm.CreateGraphics
        Dim tag As String
        Dim textFont As New System.Drawing.Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), style)
        Dim text As Object = value
        ExtractTag(text, tag, True, True)
        width = ChartHelpers.FromPrintUnits(CInt(g.MeasureString(CStr(text), textFont).Width))
        g.Dispose()
        textFont.Dispose()
        Return width
    End Function

End Module
End Namespace
