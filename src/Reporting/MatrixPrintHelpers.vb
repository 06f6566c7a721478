Namespace Reporting

Partial Module MatrixPrintHelpers

    ''' <summary>
    ''' Maps a (row, column) pair of a symmetric matrix to a slot in a packed lower triangle that is
    ''' split into records of 32000 cells. The larger of the two indices is treated as the row, so
    ''' (i, j) and (j, i) land in the same slot. All four arguments are ByRef, but only record and
    ''' position are written. Example: row 3, column 2 gives ik = (9 - 3) \ 2 + 2 = 5, then record 1
    ''' and position 6.
    ''' </summary>
    Public Sub MapTriangularIndex(ByRef row As Integer, ByRef column As Integer, ByRef record As Integer, ByRef position As Integer)

        'CONVERTS ROW AND COLUMN OF A SYMMETRIC MATRIX TO THE RECORD AND POSITION
        'OF THE ELEMENT IN THE LOWER TRIANGLE STORED IN RECORDS OF 32000 CELLS.

        Dim ik As Integer

        If row >= column Then
            ' The cells before row r in the lower triangle number r(r - 1)/2; the integer division
            ' is exact because r * r - r is always even.
            ik = (row * row - row) \ 2 + column
        Else
            ' Above the diagonal the indices are swapped, so the mirrored element below the
            ' diagonal is addressed.
            ik = (column * column - column) \ 2 + row
        End If
        ' Int of the floating-point quotient floors it, giving a zero-based record. ik 31999 ends
        ' as record 1, position 32000, and ik 32000 ends as record 2, position 1, so each record
        ' holds positions 1 to 32000.
        record = Int(ik / 32000.0#)
        position = ik + 1 - record * 32000
        ' Records are numbered from 1 for the caller.
        record = record + 1

    End Sub


    ''' <summary>
    ''' Uses the same mapping as MapTriangularIndex, for callers that keep the whole triangle in one
    ''' record. Any slot past the first record is clamped to the last position of that record, while
    ''' record still reports its true number.
    ''' </summary>
    Public Sub MapTriangularIndexSafe(ByRef row As Integer, ByRef column As Integer, ByRef record As Integer, ByRef position As Integer)

        'CONVERTS ROW AND COLUMN OF A SYMMETRIC MATRIX TO THE RECORD AND POSITION
        'OF THE ELEMENT IN THE LOWER TRIANGLE, LIMITED TO A SINGLE RECORD.

        Try

            Dim ik As Integer

            If row >= column Then
                ik = (row * row - row) \ 2 + column
            Else
                ik = (column * column - column) \ 2 + row
            End If
            record = Int(ik / 32000.0#)
            position = ik + 1 - record * 32000
            record = record + 1

            ' Example: ik 40000 gives record 2, and position is forced to 32000 instead of 8001.
            If record > 1 Then position = 32000

        Catch ex As Exception

            ' On any failure, a string-table entry is stored in GlobalSettings.UpdateUrl before
            ' error 32002 is raised to the caller.
            GlobalSettings.UpdateUrl = StringTable.ReadString(525713)

            Err.Raise(32002)

        End Try

    End Sub

    ''' <summary>
    ''' Copies elements 1..rowCount by 1..columnCount into a freshly allocated target. It walks the
    ''' diagonal and, for each pair above it, copies both the upper element and its mirror. Each
    ''' mirrored write uses col as a row index, so the call needs columnCount no greater than
    ''' rowCount. Row 0 and column 0 of the target stay zero.
    ''' </summary>
    Public Sub CopySymmetricRange(ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef source As Double(,), ByRef target As Double(,))

        Dim row, start, col As Integer

        ' The caller's target reference is replaced by a new zeroed array, so any array passed in
        ' is discarded rather than filled.
        target = New Double(rowCount, columnCount) {}

        For row = 1 To rowCount
            target(row, row) = source(row, row)
            start = row + 1
            For col = start To columnCount
                target(row, col) = source(row, col)
                target(col, row) = source(col, row)
            Next col
        Next row

    End Sub


    ''' <summary>
    ''' Copies the block firstRow..lastRow by firstColumn..lastColumn into a target that must
    ''' already be allocated. With zeroSmall 0 this is a plain copy. Otherwise each element whose
    ''' magnitude is below GlobalSettings.ChartScale is set to 0.0 in source as well as in target,
    ''' so the caller's source matrix is changed too.
    ''' </summary>
    Public Sub CopyRowsThresholded(ByRef firstRow As Integer, ByRef lastRow As Integer, ByRef firstColumn As Integer, ByRef lastColumn As Integer, ByRef source As Double(,), ByRef target As Double(,), ByRef zeroSmall As Integer)

        Dim row, col As Integer

        ' ARRAYS ASSUMED DOUBLE

        If zeroSmall = 0 Then

            For row = firstRow To lastRow
                ' Cancellation is polled only at rows divisible by 500, so blocks shorter than
                ' that range never poll.
                If row Mod 500 = 0 Then Call ChartHelpers.PollForCancel()
                For col = firstColumn To lastColumn
                    target(row, col) = source(row, col)
                Next col
            Next row

            ' Returning here keeps the thresholding loop below for nonzero zeroSmall only.
            Exit Sub

        End If

        For row = firstRow To lastRow

            If row Mod 500 = 0 Then Call ChartHelpers.PollForCancel()

            For col = firstColumn To lastColumn
                ' Values whose magnitude equals ChartScale exactly are kept; only strictly smaller
                ' ones are zeroed.
                If Math.Abs(source(row, col)) < GlobalSettings.ChartScale Then
                    source(row, col) = 0.0#
                End If
                target(row, col) = source(row, col)
            Next col

        Next row


    End Sub

    ''' <summary>
    ''' Returns options to a default state. A Clone of a default MatPrintType yields default scalars
    ''' and Nothing for ColFormat and ColHead, with the rulers and Page passed through their own
    ''' Clone methods. ColFormat is then given eleven slots, indices 0 to 10.
    ''' </summary>
    Public Sub ResetPrintOptions(ByRef options As MatPrintType)

        Dim empty As MatPrintType

        options = CType(empty.Clone(), MatPrintType)
        options.ColFormat = New String(10) {}

    End Sub


    ''' <summary>
    ''' Measures every grid cell in the current text-line font, using a Graphics from
    ''' GlobalSettings.LastOutputForm, and keeps the widest measurement for each column. Grid rows 0
    ''' and 1 are header rows and column 0 holds row labels. The three bold flags choose the bold
    ''' font for the corner, the column headers and the row labels; data cells always use the
    ''' regular font. skipHeaderRows leaves rows 0 and 1 out of the widths.
    ''' </summary>
    Public Sub ComputeColumnWidths(ByRef widths As Single(), ByRef cells As Object(,), ByRef extraCount As Integer, ByRef extraItems As String(), ByRef extraHeader1 As String, ByRef extraHeader2 As String, Optional ByVal boldRowLabels As Boolean = True, Optional ByVal boldColumnHeaders As Boolean = True, Optional ByVal boldCorner As Boolean = True, Optional ByVal skipHeaderRows As Boolean = False)

        'FINDS THE WIDTH OF EACH COLUMN OF THE ARRAY TO BE PRINTED.
        'IF extraCount > 0 A COLUMN IS INSERTED AFTER THE ROW LABELS.

        Dim width As Single
        Dim regularFont As Font
        Dim canvas As Graphics
        Dim boldFont As Font
        Dim rowBound As Integer
        Dim columnBound As Integer
        Dim grid(,) As Object
        Dim row, col, k As Integer


        ' cells is indexed from 0 in both dimensions, so these bounds include the header rows and
        ' the label column.
        rowBound = cells.GetUpperBound(0)
        columnBound = cells.GetUpperBound(1)

        ' grid is a separate copy, so the extra column can be inserted without touching the
        ' caller's cells.
        ReDim grid(rowBound, columnBound)

        canvas = GlobalSettings.LastOutputForm.CreateGraphics()

        boldFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, GlobalSettings.CurrentTextLine.Font.Size, FontStyle.Bold)
        regularFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, GlobalSettings.CurrentTextLine.Font.Size, FontStyle.Regular)

        'Insert one extra column after the labels
        If extraCount > 0 Then
            columnBound = columnBound + 1
            ReDim grid(rowBound, columnBound)
            ' Example: a cells bound of (5, 3) with extraCount 2 becomes a grid of (5, 4). Cells
            ' columns 1..3 move to grid columns 2..4, and column 0 is copied unchanged. Column 1
            ' receives extraItems(1) and extraItems(2) on rows 2 and 3, under the two extra
            ' headers.
            For col = columnBound - 1 To 1 Step -1
                For row = 0 To rowBound
                    grid(row, col + 1) = cells(row, col)
                Next row
            Next col
            For row = 0 To rowBound
                grid(row, 0) = cells(row, 0)
            Next row
            For k = 1 To extraCount
                ' extraItems is read from index 1, and rows up to extraCount + 1 must exist, so
                ' extraCount may not exceed rowBound - 1.
                grid(k + 1, 1) = extraItems(k)
            Next k
            grid(0, 1) = extraHeader1
            grid(1, 1) = extraHeader2
        Else
            For col = 0 To columnBound
                For row = 0 To rowBound
                    grid(row, col) = cells(row, col)
                Next row
            Next col
        End If

        ' ReDim clears widths to zero, the starting value for each column's maximum; Nothing cells
        ' never raise it.
        ReDim widths(columnBound)
        For col = 0 To columnBound
            For row = 0 To rowBound
                If grid(row, col) IsNot Nothing Then
                    width = 0.0F
                    ' The two corner cells of the label column follow boldCorner rather than
                    ' boldRowLabels.
                    If ((row = 0) Or (row = 1)) And col = 0 Then

                        If Not skipHeaderRows Then
                            If boldCorner Then
                                width = canvas.MeasureString(CStr(grid(row, col)), boldFont).Width
                            Else
                                width = canvas.MeasureString(CStr(grid(row, col)), regularFont).Width
                            End If
                        End If

                    ElseIf ((row = 0) Or (row = 1)) Then

                        If Not skipHeaderRows Then
                            If boldColumnHeaders Then
                                width = canvas.MeasureString(CStr(grid(row, col)), boldFont).Width
                            Else
                                width = canvas.MeasureString(CStr(grid(row, col)), regularFont).Width
                            End If
                        End If

                    Else

                        If col = 0 Then
                            If boldRowLabels Then
                                width = canvas.MeasureString(CStr(grid(row, col)), boldFont).Width
                            Else
                                width = canvas.MeasureString(CStr(grid(row, col)), regularFont).Width
                            End If
                        Else
                            width = canvas.MeasureString(CStr(grid(row, col)), regularFont).Width
                        End If

                    End If
                    If width > widths(col) Then widths(col) = width
                End If
            Next row
            ' Once all rows of a column are measured, its maximum is rounded to an Integer by CInt
            ' and passed through ChartHelpers.FromPrintUnits and then DaysToMinutes.
            widths(col) = CSng(ChartHelpers.DaysToMinutes(ChartHelpers.FromPrintUnits(CInt(widths(col)))))
        Next col

        ' Only the converted width of the label column is passed on to AdjustIndentForTrial.
        AutoReportModule.AdjustIndentForTrial(widths(0))

        ' The Graphics and both fonts are created by this method and released here.
        canvas.Dispose()
        boldFont.Dispose()
        regularFont.Dispose()
        ReDim grid(0, 0)

    End Sub

    ''' <summary>
    ''' Sets ruler entry TB(index) from the running position and advances the caller's index,
    ''' position and lastStyle, so repeated calls walk across the columns. After a previous style of
    ''' 0 or 1, the width of fromColumn is added to position; after a previous style of 2 it is not.
    ''' A new entry of style 2 also adds the width of toColumn. A fixed 250 is then added to every
    ''' entry.
    ''' </summary>
    Public Sub AdvanceRulerByStyle(ByRef index As Integer, ByRef fromColumn As Integer, ByRef toColumn As Integer, ByRef position As Single, ByRef lastStyle As Single, ByRef widths As Single(), ByRef ruler As Reporting2.RulerType)

        Dim style1, style2 As Single

        With ruler

            ' A style outside 0 to 2 selects no case, so TB(index) keeps its earlier value and
            ' only gains the fixed 250.
            Select Case .Style(index)

                Case 0, 1

                    'LEFT AND NUMERIC
                    style1 = lastStyle
                    ' Example: position 1000, previous style 0, widths(fromColumn) 800 and a new
                    ' style 0 entry give 1800, then 2050 after the fixed 250.
                    If style1 = 0.0F Or style1 = 1.0F Then
                        'LEFT
                        .TB(index) = position + widths(fromColumn)
                        ' fromColumn moves to toColumn only when lastStyle is 0, 1 or 2.
                        fromColumn = toColumn
                    ElseIf style1 = 2.0F Then
                        'RIGHT JUSTIFIED
                        .TB(index) = position
                        fromColumn = toColumn
                    End If

                ' Example: position 1000, previous style 2 and widths(toColumn) 600 give 1600 for
                ' a new style 2 entry, then 1850 after the fixed 250.
                Case 2

                    style2 = lastStyle
                    If style2 = 0.0F Or style2 = 1.0F Then
                        .TB(index) = position + widths(fromColumn) + widths(toColumn)
                        fromColumn = toColumn
                    ElseIf style2 = 2.0F Then
                        .TB(index) = position + widths(toColumn)
                        fromColumn = toColumn
                    End If

            End Select

            'ADD FIXED SPACE

            .TB(index) = .TB(index) + 250.0F
            ' The caller's position and lastStyle now describe this entry, ready for the next
            ' call.
            position = .TB(index)
            lastStyle = .Style(index)
            index = index + 1

        End With

    End Sub

    ''' <summary>
    ''' Sets TB(index) from an explicit startPosition and startStyle instead of the running state.
    ''' It uses widths(column) where AdvanceRulerByStyle uses fromColumn, and widths(column + 1)
    ''' where it uses toColumn, with the same per-style rules and the same fixed 250. index is
    ''' advanced for the caller.
    ''' </summary>
    Public Sub AdvanceRulerByValues(ByRef index As Integer, ByRef column As Integer, ByRef position As Single, ByRef lastStyle As Single, ByVal startPosition As Single, ByVal startStyle As Single, ByRef widths As Single(), ByRef ruler As Reporting2.RulerType)

        Dim spacing As Single = 250.0F
        Dim style1, style2 As Single


        With ruler

            Select Case .Style(index)

                Case 0, 1

                    'LEFT AND NUMERIC
                    style1 = startStyle
                    If style1 = 0.0F Or style1 = 1.0F Then
                        'LEFT
                        .TB(index) = startPosition + widths(column)
                    ElseIf style1 = 2.0F Then
                        'RIGHT JUSTIFIED
                        .TB(index) = startPosition
                    End If

                ' Example: startPosition 0, startStyle 2 and widths(column + 1) 600 give 600 for a
                ' style 2 entry, then 850 after the spacing.
                Case 2

                    style2 = startStyle
                    If style2 = 0.0F Or style2 = 1.0F Then
                        'LEFT
                        .TB(index) = startPosition + widths(column) + widths(column + 1)
                    ElseIf style2 = 2.0F Then
                        'RIGHT JUSTIFIED
                        .TB(index) = startPosition + widths(column + 1)
                    End If

            End Select


            'ADD FIXED SPACE

            .TB(index) = .TB(index) + spacing

            startPosition = .TB(index)
            startStyle = .Style(index)
            index = index + 1

        End With

    End Sub

    ''' <summary>
    ''' Returns the default font size less one, plus a half when addHalf is set. A default size of
    ''' 10 gives 9, or 9.5 with addHalf.
    ''' </summary>
    Public Function GetRulerOffset(ByVal addHalf As Boolean) As Single

        Dim offset As Single

        offset = AutoReportModule.GetDefaultFontSize() - 1.0#

        If addHalf Then offset = offset + 0.5

        GetRulerOffset = offset

    End Function

    ''' <summary>
    ''' Passes the offset from GetRulerOffset through ChartHelpers.DaysToMinutes.
    ''' </summary>
    Public Function GetRulerOffsetRounded(ByVal addHalf As Boolean) As Single

        Dim offset As Single

        offset = ChartHelpers.DaysToMinutes(GetRulerOffset(addHalf))

        GetRulerOffsetRounded = offset

    End Function


    ''' <summary>
    ''' Fills spanRuler with a single entry placed midway over a block of label-ruler columns, and
    ''' returns the block's width. With row labels present, the block starts at label-ruler item 1
    ''' and the width indices are shifted up by one. The label ruler is read from item 0 or 1
    ''' whatever firstColumn is, so it must describe just the columns firstColumn..lastColumn, while
    ''' widths are read at the columns' own indices.
    ''' </summary>
    Public Function ComputeRulerSpan(ByVal firstColumn As Integer, ByVal lastColumn As Integer, ByVal widths() As Single, ByRef rowLabelCount As Integer, ByRef labelRuler As Reporting2.RulerType, ByRef spanRuler As Reporting2.RulerType, ByRef options As MatPrintType) As Double

        'THE SPAN RULER HAS ONLY ONE TAB CENTERED OVER THE COLUMNS OF THE LABEL RULER.

        With spanRuler

            ' Items 0 to 2 are allocated, but only item 0 is given a value and style 3.
            .NumItems = 2
            ReDim .TB(2)
            ReDim .Style(2)

            Dim firstItem, firstWidthIndex, lastItem, lastWidthIndex As Integer
            Dim span As Single

            If rowLabelCount > 0 Then
                firstItem = 1
                lastItem = firstItem + lastColumn - firstColumn
                firstWidthIndex = firstColumn + 1
                lastWidthIndex = lastColumn + 1
            Else
                firstItem = 0
                lastItem = firstItem + lastColumn - firstColumn
                firstWidthIndex = firstColumn
                lastWidthIndex = lastColumn
            End If

            Dim start, finish As Single

            ' For a style 0 or 1 first entry, start is the entry itself; for a style 2 entry, the
            ' first column's width is subtracted. A style outside 0 to 2 leaves start at 0, and
            ' the same holds for finish below.
            Select Case labelRuler.Style(firstItem)

                Case 0, 1

                    start = labelRuler.TB(firstItem)

                Case 2

                    start = labelRuler.TB(firstItem) - widths(firstWidthIndex)

            End Select

            Select Case labelRuler.Style(lastItem)

                Case 0, 1

                    ' Example: a style 0 last entry at 2500 with width 500 gives finish 3000.
                    finish = labelRuler.TB(lastItem) + widths(lastWidthIndex)

                Case 2

                    finish = labelRuler.TB(lastItem)

            End Select

            ' Example: start 1000 and finish 3000 give TB(0) = 2000 and a returned span of 2000.
            .TB(0) = (start + finish) / 2.0F
            .Style(0) = 3

            span = finish - start

            ComputeRulerSpan = span

        End With

    End Function

    ''' <summary>
    ''' Breaks long text by replacing a separator, read from the string table, with a replacement
    ''' string that is also read from it. Starting at lineWidth, it searches backwards from the
    ''' current limit for the nearest separator, replaces it and moves the limit on by lineWidth. If
    ''' no separator is found, the limit still moves on, so the loop ends once the limit reaches the
    ''' text length. Index 0 is never examined.
    ''' </summary>
    Private Function InsertLineBreaks(ByVal text As String, ByVal lineWidth As Integer) As String

        If text.Length <= lineWidth Then Return text

        Dim ch As String
        Dim pos As Long
        Dim limit As Long
        Dim result As String = text
        Dim found As Boolean

        limit = lineWidth

        ' Example, with a one-character replacement: lineWidth 10 and a 25-character text with
        ' separators at 4 and 14 replace the one at 4, then the one at 14, then stop at limit 30.
        While result.Length > limit
            found = False
            For pos = limit To 1 Step -1
                ch = result(CInt(pos))
                If ch = StringTable.ReadString(50523) Then
                    result = result.Remove(CInt(pos), 1)
                    result = result.Insert(CInt(pos), StringTable.ReadString(199251))
                    limit += lineWidth
                    found = True
                    Exit For
                End If
            Next pos
            If Not found Then limit += lineWidth
        End While

        Return result

    End Function


    ''' <summary>
    ''' Turns a MatrixSource into print settings and a filled grid, then hands them to
    ''' PrintMatrixTable. The order matters. First line spacing and header count are set, then
    ''' missing row labels are supplied, then the grid is filled with the possibly reduced column
    ''' count. Only after that are counts, flags, texts, widths and the label ruler copied into
    ''' options and extra. source is a structure passed by value, but its cell and column-header
    ''' arrays are shared with the caller, so the label shift edits those arrays.
    ''' </summary>
    Public Sub FillPrintSettings(ByVal source As MatrixSource, ByRef header As Reporting2.HeType)

        'FOR PRINTOUT OF A MATRIX

        Dim extra As MatPrintExtraType
        Dim options As MatPrintType
        Dim widthItems As String()
        Dim grid(,) As Object
        Dim m, n, o, r, x, y, count, k, itm As Integer

        ReDim grid(0, 0)

        ResetPrintOptions(options)
        ' TableCount is replaced by SpecialFunctions.MeasureWidth(1, TableCount) before it sets
        ' RowsPerCell; the new value is also the number of row labels taken from RowLabelSource.
        source.TableCount = SpecialFunctions.MeasureWidth(1, source.TableCount)
        ' Each matrix row takes one printed line per table, plus one more when double spaced; two
        ' tables, double spaced, give RowsPerCell 3.
        options.RowsPerCell = source.TableCount
        If source.DoubleSpaced Then options.RowsPerCell = options.RowsPerCell + 1
        ' CInt(True) is -1 in Visual Basic, so the absolute value turns the flag into 1 or 0.
        options.DoubleSpace = Math.Abs(CInt(source.DoubleSpaced))
        ' SkipTotal is the inverse of ShowTotal: 0 prints the total row and column, and 1 omits
        ' them.
        If source.ShowTotal Then
            options.SkipTotal = 0
        Else
            options.SkipTotal = 1
        End If
        options.HideColumnHeaders = source.NoColumnHeaders
        ' Two header rows are used whenever HeaderFlag is nonzero or HeaderStyle is other than 0
        ' or 1.
        If source.HeaderFlag = 0 Then
            Select Case source.HeaderStyle
                Case 0, 1
                    options.NumHeaders = 1
                Case Else
                    options.NumHeaders = 2
            End Select
        Else
            options.NumHeaders = 2
        End If


        ' A Nothing HeaderRow means no row labels were supplied. With one table and at least one
        ' column, column 1 becomes the labels and its header the heading; the remaining cells and
        ' headers shift left by one and ColumnCount drops by one. With any other table count, rows
        ' are numbered 1, 2, 3 under a default heading from the string table.
        If source.HeaderRow Is Nothing Then
            ReDim source.HeaderRow(source.RowCount)
            'IF A LABEL VECTOR EXISTS USE UP THE FIRST COLUMN
            If source.TableCount = 1 Then
                If source.ColumnCount > 0 Then
                    source.HeadingText = CStr(source.ColumnHeaders(1))
                    For m = 1 To source.RowCount
                        source.HeaderRow(m) = source.CellGrids(1).Cells(m, 1)
                    Next m
                    ' After the shift the last column still holds its old values, but the reduced
                    ' ColumnCount keeps them out of the grid.
                    For n = 1 To source.RowCount
                        For o = 1 To source.ColumnCount - 1
                            source.CellGrids(1).Cells(n, o) = source.CellGrids(1).Cells(n, o + 1)
                        Next o
                    Next n
                    For r = 1 To source.ColumnCount - 1
                        source.ColumnHeaders(r) = source.ColumnHeaders(r + 1)
                    Next r
                    source.ColumnCount = source.ColumnCount - 1
                End If
            Else
                source.HeadingText = StringTable.ReadString(525881) 'PUT IN DEFAULT
                For x = 1 To source.RowCount
                    source.HeaderRow(x) = x
                Next x
            End If
        End If


        ' Must run after the label shift, so the grid is built from the final ColumnCount,
        ' HeaderRow and HeadingText.
        FillPrintCells(source, grid, options)

        If source.RowLabelSource IsNot Nothing Then
            ' One row label is taken per table, read from RowLabelSource(1) onwards. Without a
            ' source, NumRowLabels is 0 and RowLabels has only index 0.
            extra.NumRowLabels = source.TableCount
            ReDim extra.RowLabels(extra.NumRowLabels)
            For y = 1 To extra.NumRowLabels
                extra.RowLabels(y) = source.RowLabelSource(y)
            Next y
        Else
            extra.NumRowLabels = 0
            ReDim extra.RowLabels(extra.NumRowLabels)
        End If

        options.NumRows = source.RowCount
        options.NumColumns = source.ColumnCount
        ' These flags keep Visual Basic's conversion of True to -1, unlike DoubleSpace above.
        options.BoldHeaders = CInt(source.HeadersBold)
        options.UnderlineHeaders = CInt(source.HeadersUnderlined)
        options.BoldColumnLabels = CInt(source.ColumnLabelsBold)
        options.BoldRowLabels = CInt(source.RowLabelsBold)
        options.UnderlineNextToLast = 1

        options.MatFormat = 1
        options.Dbl = 1

        options.SectionTitle = source.SectionTitle2
        options.SectionTreeTitleAdd = source.SectionTreeTitle
        extra.NotInTree = source.NotInTree2

        options.SectionSubTitle = source.SectionSubTitle2

        ' Corner texts, bottom-info items and footers are copied only up to their counts, from
        ' index 1. Fields beyond a count keep the values set by ResetPrintOptions.
        If source.CornerTextCount >= 1 Then options.CornerText1 = source.CornerTexts(1)
        If source.CornerTextCount >= 2 Then options.CornerText2 = source.CornerTexts(2)
        If source.CornerTextCount >= 3 Then options.CornerText3 = source.CornerTexts(3)
        If source.CornerTextCount >= 4 Then options.CornerText4 = source.CornerTexts(4)
        If source.CornerTextCount >= 5 Then options.CornerText5 = source.CornerTexts(5)

        If source.BottomInfo1Count >= 1 Then options.BottomInfo1_1 = source.BottomInfo1Items(1)
        If source.BottomInfo1Count >= 2 Then options.BottomInfo1_2 = source.BottomInfo1Items(2)
        If source.BottomInfo1Count >= 3 Then options.BottomInfo1_3 = source.BottomInfo1Items(3)
        If source.BottomInfo1Count >= 4 Then options.BottomInfo1_4 = source.BottomInfo1Items(4)
        If source.BottomInfo1Count >= 5 Then options.BottomInfo1_5 = source.BottomInfo1Items(5)
        If source.BottomInfo1Count >= 6 Then options.BottomInfo1_6 = source.BottomInfo1Items(6)

        If source.BottomInfo2Count >= 1 Then options.BottomInfo2_1 = source.BottomInfo2Items(1)
        If source.BottomInfo2Count >= 2 Then options.BottomInfo2_2 = source.BottomInfo2Items(2)
        If source.BottomInfo2Count >= 3 Then options.BottomInfo2_3 = source.BottomInfo2Items(3)
        If source.BottomInfo2Count >= 4 Then options.BottomInfo2_4 = source.BottomInfo2Items(4)
        If source.BottomInfo2Count >= 5 Then options.BottomInfo2_5 = source.BottomInfo2Items(5)
        If source.BottomInfo2Count >= 6 Then options.BottomInfo2_6 = source.BottomInfo2Items(6)

        If source.FooterCount >= 1 Then options.Footer1 = source.Footers(1)
        If source.FooterCount >= 2 Then options.Footer2 = source.Footers(2)
        If source.FooterCount >= 3 Then options.Footer3 = source.Footers(3)
        If source.FooterCount >= 4 Then options.Footer4 = source.Footers(4)
        If source.FooterCount >= 5 Then options.Footer5 = source.Footers(5)
        If source.FooterCount >= 6 Then options.Footer6 = source.Footers(6)

        ' Shifts the Defaults value up by one: Default -1 becomes 0, Left 1, Center 2 and Right 3.
        ' The result is also the label-ruler style given to every data item below.
        extra.ColumnJustifyType = source.Justify + 1
        extra.ColumnWidthType = source.WidthMode
        options.IgnoreColumnHeaderWidths = source.IgnoreHeaderWidthsFlag

        ' For custom widths, the specification is split into items from index 1, with the return
        ' value of NormalizeAndSplit taken as the item count. Each item's absolute value is parsed
        ' and passed through DaysToMinutes.
        If source.WidthMode = OutputTarget.Custom Then 'CUSTOM
            count = SeriesModule.NormalizeAndSplit(source.CustomWidthSpec, widthItems)
            ReDim extra.CustomColumnWidths(count)
            For k = 1 To count
                extra.CustomColumnWidths(k) = CSng(ChartHelpers.DaysToMinutes(Math.Abs(SpecialFunctions.ToDouble2(widthItems(k)))))
            Next k

        End If

        'INITIALIZE THE LABEL RULER
        With options.LabelRuler

            ' At least 13 items; otherwise one per data column, plus one when there are row labels
            ' and one when totals are printed. Example: 20 columns with row labels and totals give
            ' 22, and 5 columns give 13. MatPrintType.SetLabelRuler applies the same rule.
            .NumItems = SpecialFunctions.GetMax(13, options.NumColumns + If(extra.NumRowLabels > 0, 1, 0) + If(options.SkipTotal <> 0, 0, 1))

            ReDim .TB(.NumItems)
            ReDim .Style(.NumItems)

            ' Item 0 takes the column justification when there are no row labels and style 1 when
            ' there are; items 1 onward always take the column justification.
            If (extra.NumRowLabels = 0) Then
                .Style(0) = extra.ColumnJustifyType
            Else
                .Style(0) = 1
            End If

            'WILL WORK FOR EITHER CASE
            For itm = 1 To .NumItems
                .Style(itm) = extra.ColumnJustifyType
            Next itm

        End With

        options.Page = header.Ptt

        PrintMatrixTable(options, extra, grid, header)

    End Sub

    ''' <summary>
    ''' Lays each table of the source into the shared grid in turn, starting with table 1, which
    ''' allocates the grid and writes the headers and labels; later tables only add their own cells.
    ''' </summary>
    Friend Sub FillPrintCells(ByVal source As MatrixSource, ByRef grid As Object(,), ByRef options As MatPrintType)
        For i As Integer = 1 To source.TableCount
            FillPrintCells(i, source.RowCount, source.ColumnCount, source.CellGrids(i).Cells, source.ShowTotal, source.CellGrids(i).RowValues, source.CellGrids(i).ColumnValues, source.CellGrids(i).CornerValue, source.HeadingText, source.HeaderRow, source.RowHeading, source.ColumnHeaders, grid, options)
        Next i
    End Sub


    ''' <summary>
    ''' Writes one table into the print grid. Grid rows 0 and 1 hold column headers and column 0
    ''' holds labels. Matrix row r occupies RowsPerCell grid rows starting at 2 + RowsPerCell * (r -
    ''' 1), with table t on the t-th of them, and the total row follows the last block. Only table 1
    ''' allocates the grid, so it must be written first.
    ''' </summary>
    Friend Sub FillPrintCells(ByVal table As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal cells As Object(,), ByVal showTotal As Boolean, ByVal rowTotals() As Object, ByVal columnTotals() As Object, ByVal grandTotal As Object, ByVal cornerText As String, ByVal rowLabels() As Object, ByVal columnHeading As String, ByVal columnLabels() As Object, ByRef grid(,) As Object, ByRef options As MatPrintType)

        Dim row, col As Integer
        Dim labelRows As Integer

        labelRows = rowCount + 1

        Dim totalRows As Integer
        If Not showTotal Then
            totalRows = 0
        Else
            totalRows = 1
        End If

        ' The grid is sized at RowsPerCell rows for each matrix row, for the header and for the
        ' total, which leaves spare rows. Example: RowsPerCell 3, 4 rows and totals give lastLine
        ' 18, while the total row of table 2 lands on row 15.
        Dim lineCount As Integer = labelRows + totalRows
        Dim lastColumn As Integer = columnCount + If(showTotal, 1, 0)
        Dim lastLine As Integer = options.RowsPerCell * lineCount
        Dim label, upper, lower As Object
        Dim cornerLabel, cornerUpper, cornerLower As Object

        'THE FIRST TABLE ALSO FILLS THE HEADERS AND THE ROW LABELS


        If table = 1 Then


            ' The reallocation clears the grid, so writing table 1 again discards any tables
            ' written before.
            ReDim grid(lastLine, lastColumn)
            options.ColumnHeading = columnHeading

            If options.NumHeaders = 2 Then

                For col = 1 To columnCount

                    label = columnLabels(col)
                    ' With two header rows, each label goes through ListSamples.SplitTextInHalf;
                    ' its upper result goes on row 1 and its lower result on row 0.
                    ListSamples.SplitTextInHalf(label, upper, lower)
                    grid(1, col) = upper
                    grid(0, col) = lower
                Next col
            Else

                For col = 1 To columnCount
                    grid(1, col) = columnLabels(col)
                Next col
            End If

            ' The total column's header, from the string table, sits on row 1 only.
            If showTotal Then grid(1, columnCount + 1) = StringTable.ReadString(525888)

            If options.NumHeaders = 2 Then
                cornerLabel = cornerText
                ListSamples.SplitTextInHalf(cornerLabel, cornerUpper, cornerLower)
                grid(1, 0) = cornerUpper
                grid(0, 0) = cornerLower
            Else
                grid(1, 0) = cornerText
            End If

            For row = 1 To rowCount
                ' Row labels go on the first row of each block. Example: RowsPerCell 3 puts the
                ' label of row 2 on 2 + 1 + 2 * 1 = 5.
                grid(row + 1 + (options.RowsPerCell - 1) * (row - 1), 0) = rowLabels(row)
            Next row


            If showTotal Then
                ' The total row's label goes just after the last block: 4 rows with RowsPerCell 3
                ' give row 14.
                grid(rowCount * options.RowsPerCell + 1 + (1), 0) = StringTable.ReadString(525888)
            End If

        End If

        For row = 1 To rowCount

            'DATA
            For col = 1 To columnCount

                ' Example: RowsPerCell 3, row 2 and table 2 give 2 + 2 + 2 * 1 = 6, the second row
                ' of row 2's block.
                grid(row + table + (options.RowsPerCell - 1) * (row - 1), col) = cells(row, col)

            Next col
        Next row

        If showTotal Then
            For row = 1 To rowCount

                'TOTAL COLUMN
                grid(row + table + (options.RowsPerCell - 1) * (row - 1), columnCount + 1) = rowTotals(row)

            Next row

            ' Column totals go on this table's total row, rowCount * RowsPerCell + table + 1, with
            ' the corner value beside them in the total column.
            For col = 1 To columnCount

                'TOTAL ROW
                grid(rowCount * options.RowsPerCell + table + (1), col) = columnTotals(col)

            Next col

            grid(rowCount * options.RowsPerCell + table + (1), columnCount + 1) = grandTotal

        End If

    End Sub

    ''' <summary>
    ''' Wraps one matrix and its labels as a single-table MatrixSource and prints it through
    ''' FillPrintSettings. The upper bounds of cells are taken as the row and column counts, so data
    ''' sits from index 1 and index 0 is unused. Labels and cells are cloned, so the label shift in
    ''' the print path does not reach the caller's arrays. ShowTotal is left False, so no totals are
    ''' printed.
    ''' </summary>
    Public Sub CreatePrintTable(ByVal title As String, ByVal rowLabels() As Object, ByVal columnLabels() As Object, ByVal cells(,) As Object, ByRef header As Reporting2.HeType, Optional ByVal treeTitle As String = "", Optional ByVal headerFlag As Boolean = False, Optional ByVal justification As Defaults = Defaults.Left, Optional ByVal widthType As OutputTarget = OutputTarget.Automatic, Optional ByVal widthSpec As String = "", Optional ByVal ignoreHeaderWidths As Boolean = False)

        'SENDS A MATRIX WITH ITS LABELS AND COLUMN WIDTH SETTINGS TO THE PRINT ROUTINE.

        Dim table As MatrixSource
        Dim rowBound, columnBound As Integer

        rowBound = cells.GetUpperBound(0)
        columnBound = cells.GetUpperBound(1)

        table.SectionTitle2 = title
        table.SectionTreeTitle = treeTitle
        table.Justify = CInt(justification)
        table.WidthMode = widthType
        table.ColumnLabelsBold = True
        table.IgnoreHeaderWidthsFlag = CInt(ignoreHeaderWidths)
        table.HeaderFlag = CInt(headerFlag)
        If table.WidthMode = OutputTarget.Custom Then
            table.CustomWidthSpec = widthSpec
        End If
        ' Resize allocates HeaderRow, ColumnHeaders and CellGrids(1); the label and cell arrays
        ' assigned below replace some of them.
        table.Resize(1, rowBound, columnBound) 'MATRIX INITIALIZED FROM 1 TO M

        ' Nothing makes FillPrintSettings take the first data column as the row labels.
        If rowLabels IsNot Nothing Then
            table.HeaderRow = CType(rowLabels.Clone(), Object())
        Else
            table.HeaderRow = Nothing
        End If

        ' A missing or empty label array sets NoColumnHeaders, which becomes HideColumnHeaders;
        ' ColumnHeaders then keeps the blank array from Resize.
        If columnLabels IsNot Nothing Then
            If columnLabels.Length > 0 Then
                table.NoColumnHeaders = 0
                table.ColumnHeaders = CType(columnLabels.Clone(), Object())
            Else
                table.NoColumnHeaders = 1
            End If
        Else
            table.NoColumnHeaders = 1
        End If

        With table.CellGrids(1)
            .Cells = CType(cells.Clone(), Object(,))
        End With

        FillPrintSettings(table, header)

        ' Resets the local table to minimal arrays once printing is done.
        table.Resize(0, 0, 0)

    End Sub


    ''' <summary>
    ''' Reports whether one grid row (direction 0) or one grid column (any other direction) is
    ''' blank. It checks the label cell, grid(index, 0) or grid(0, index), and the cells from first
    ''' to last. Nothing entries count as blank, because Visual Basic compares a Nothing string
    ''' equal to an empty one; a numeric 0 converts to the text 0 and is not blank.
    ''' </summary>
    Public Function IsEmptyLine(ByVal index As Integer, ByRef grid(,) As Object, ByVal first As Integer, ByVal last As Integer, ByVal direction As Integer) As Boolean

        Dim isEmpty As Boolean = True
        Dim text As String

        If direction = 0 Then

            text = CStr(grid(index, 0))

        Else

            text = CStr(grid(0, index))

        End If

        ' The label cell alone makes the line non-blank, even when every cell from first to last
        ' is blank.
        If text <> "" Then isEmpty = False


        Dim pos As Integer

        For pos = first To last

            If direction = 0 Then

                text = CStr(grid(index, pos))

            Else

                text = CStr(grid(pos, index))

            End If

            If text <> "" Then
                isEmpty = False
                Exit For
            End If

        Next pos


        Return isEmpty

    End Function


    ''' <summary>
    ''' Prints a plain single-table matrix with fixed styling: centred columns, automatic widths,
    ''' headers underlined and not bold, no bold labels, one header row and no entry in the section
    ''' tree. rowHeading is stored as RowHeading, which FillPrintCells receives as its column
    ''' heading. Labels and cells are cloned as in CreatePrintTable.
    ''' </summary>
    Public Sub CreateSimpleTable(ByVal title As String, ByVal treeTitle As String, ByVal rowHeading As String, ByVal rowLabels() As Object, ByVal columnLabels() As Object, ByVal cells(,) As Object, ByRef header As Reporting2.HeType)

        Dim table As MatrixSource
        Dim rowBound, columnBound As Integer

        rowBound = cells.GetUpperBound(0)
        columnBound = cells.GetUpperBound(1)

        table.SectionTitle2 = title
        table.Justify = Defaults.Center
        table.WidthMode = OutputTarget.Automatic
        table.IgnoreHeaderWidthsFlag = 0
        table.ColumnLabelsBold = False
        table.NotInTree2 = True
        table.HeadersUnderlined = True
        table.HeadersBold = False
        table.RowLabelsBold = False
        table.HeaderFlag = 0
        table.SectionTreeTitle = treeTitle
        table.RowHeading = rowHeading
        table.Resize(1, rowBound, columnBound)

        If rowLabels IsNot Nothing Then
            table.HeaderRow = CType(rowLabels.Clone(), Object())
        Else
            table.HeaderRow = Nothing
        End If

        If columnLabels IsNot Nothing Then
            If columnLabels.Length > 0 Then
                table.NoColumnHeaders = 0
                table.ColumnHeaders = CType(columnLabels.Clone(), Object())
            Else
                table.NoColumnHeaders = 1
            End If
        Else
            table.NoColumnHeaders = 1
        End If

        With table.CellGrids(1)
            .Cells = CType(cells.Clone(), Object(,))
        End With

        FillPrintSettings(table, header)

        table.Resize(0, 0, 0)

    End Sub

    ''' <summary>
    ''' Returns how many items of itemWidth fit in the current sheet format after the reserved rows
    ''' and the two offsets, less one, and never below 0. Example: MaxRowCount 60, ReservedRowCount
    ''' 6, offsets 4 and 2 and itemWidth 3 give Int(48 / 3) - 1 = 15. itemWidth must be positive.
    ''' </summary>
    Public Function CalcRowsPerPage(ByRef startOffset As Integer, ByRef itemWidth As Integer, ByRef endOffset As Integer) As Integer

        'FINDS HOW MANY FIT IN ONE LINE WITH CONSTANT SPACING

        Dim result As Integer
        Dim count As Integer = Int((GlobalSettings.CurrentSheetFormat.MaxRowCount - GlobalSettings.CurrentSheetFormat.ReservedRowCount - startOffset - endOffset) / itemWidth) - 1
        If count < 0 Then count = 0

        result = count
        CalcRowsPerPage = result

    End Function


    ''' <summary>
    ''' Accumulates each element directly in result, relying on ReDim to start it at zero; any
    ''' nonzero mode takes the transposed branch. Example: mode 1 with sizes 3, 2 and 4 multiplies
    ''' the transpose of a 3 by 2 matrix by a 3 by 4 one, giving 2 by 4.
    ''' </summary>
    Public Sub MultiplyMatrices2(ByRef mode As Integer, ByRef size1 As Integer, ByRef size2 As Integer, ByRef size3 As Integer, ByRef first As Double(,), ByRef second As Double(,), ByRef result As Double(,))

        'MODE 0: RESULT(size1, size3) = FIRST(size1, size2) x SECOND(size2, size3)
        'OTHERWISE: RESULT(size2, size3) = FIRST(size1, size2)' x SECOND(size1, size3)

        Dim row, col, k As Integer

        If mode = 0 Then
            ReDim result(size1, size3)
            For row = 1 To size1
                For col = 1 To size3
                    For k = 1 To size2
                        result(row, col) = result(row, col) + first(row, k) * second(k, col)
                    Next k
                Next col
            Next row
        Else
            ReDim result(size2, size3)
            For row = 1 To size2
                For col = 1 To size3
                    For k = 1 To size1
                        result(row, col) = result(row, col) + first(k, row) * second(k, col)
                    Next k
                Next col
            Next row
        End If

    End Sub

    ''' <summary>
    ''' Gives the same products as MultiplyMatrices2, but walks columns in the outer loop and sums
    ''' each element in a local variable before storing it once.
    ''' </summary>
    Public Sub MultiplyMatricesSum(ByRef mode As Integer, ByRef size1 As Integer, ByRef size2 As Integer, ByRef size3 As Integer, ByRef first As Double(,), ByRef second As Double(,), ByRef result As Double(,))

        'MODE 0: RESULT(size1, size3) = FIRST(size1, size2) x SECOND(size2, size3)
        'OTHERWISE: RESULT(size2, size3) = FIRST(size1, size2)' x SECOND(size1, size3)

        Dim row, col, k As Integer
        Dim sum As Double

        If mode = 0 Then
            ReDim result(size1, size3)
            For col = 1 To size3
                For row = 1 To size1

                    sum = 0.0#
                    For k = 1 To size2
                        sum = sum + first(row, k) * second(k, col)
                    Next k
                    result(row, col) = sum

                Next row
            Next col
        Else
            ReDim result(size2, size3)
            For col = 1 To size3
                For row = 1 To size2
                    sum = 0.0#
                    For k = 1 To size1
                        sum = sum + first(k, row) * second(k, col)
                    Next k
                    result(row, col) = sum
                Next row
            Next col
        End If


    End Sub

    ''' <summary>
    ''' Forms the columnCount by columnCount product for a size by columnCount transform. Only
    ''' elements on or above the diagonal are computed, and each is mirrored below it. Each sum
    ''' reads middle(l, k), the transpose of middle, and the mirroring assumes a symmetric product,
    ''' so middle must be symmetric. A zero transform(k, row) skips its inner loop. Any sign other
    ''' than -1 leaves the result unnegated.
    ''' </summary>
    Public Sub SandwichProduct(ByRef sign As Integer, ByRef size As Integer, ByRef columnCount As Integer, ByRef transform As Double(,), ByRef middle As Double(,), ByRef result As Double(,))

        'CALCULATES RESULT = TRANSFORM' x MIDDLE x TRANSFORM, NEGATED WHEN sign = -1.

        Dim factor, sum As Double
        Dim row, col, k, l As Integer

        ReDim result(columnCount, columnCount)

        For row = 1 To columnCount
            For col = row To columnCount
                sum = 0.0#
                For k = 1 To size
                    factor = transform(k, row)
                    If factor <> 0.0# Then
                        For l = 1 To size
                            sum = sum + factor * transform(l, col) * middle(l, k)
                        Next l
                    End If
                Next k
                If sign = -1 Then
                    result(row, col) = -sum
                Else
                    result(row, col) = sum
                End If
                result(col, row) = result(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Same computation as SandwichProduct, polling for cancellation once per result row when there
    ''' are more than 10 columns.
    ''' </summary>
    Public Sub SandwichProductWithProgress(ByRef sign As Integer, ByRef size As Integer, ByRef columnCount As Integer, ByRef transform As Double(,), ByRef middle As Double(,), ByRef result As Double(,), ByRef panel As ZENDEZO.PanelFrm)

        'CALCULATES RESULT = TRANSFORM' x MIDDLE x TRANSFORM, NEGATED WHEN sign = -1.

        Dim factor, sum As Double
        Dim row, col, k, l As Integer

        ReDim result(columnCount, columnCount)

        For row = 1 To columnCount

            If columnCount > 10 Then Call ChartHelpers.PollForCancel()

            For col = row To columnCount
                sum = 0.0#
                For k = 1 To size
                    factor = transform(k, row)
                    If factor <> 0.0# Then
                        For l = 1 To size
                            sum = sum + factor * transform(l, col) * middle(l, k)
                        Next l
                    End If
                Next k
                If sign = -1 Then
                    result(row, col) = -sum
                Else
                    result(row, col) = sum
                End If
                result(col, row) = result(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' For a rowCount by size transform, element (row, col) sums transform(row, k) * middle(k, l) *
    ''' transform(col, l) over k and l. Every element is computed, so middle need not be symmetric.
    ''' </summary>
    Public Sub TripleProduct(ByRef rowCount As Integer, ByRef size As Integer, ByRef transform As Double(,), ByRef middle As Double(,), ByRef result As Double(,))

        'CALCULATES RESULT = TRANSFORM x MIDDLE x TRANSFORM'

        Dim factor, sum As Double
        Dim row, col, k, l As Integer

        ReDim result(rowCount, rowCount)
        For row = 1 To rowCount
            For col = 1 To rowCount
                sum = 0.0#
                For k = 1 To size
                    factor = transform(row, k)
                    For l = 1 To size
                        sum = sum + factor * transform(col, l) * middle(k, l)
                    Next l
                Next k
                result(row, col) = sum
            Next col
        Next row

    End Sub


    ''' <summary>
    ''' Gives the same result as TripleProduct; a zero transform(row, k) skips the inner loop over
    ''' l, which saves work on sparse transforms.
    ''' </summary>
    Public Sub TripleProductSkipZero(ByRef rowCount As Integer, ByRef size As Integer, ByRef transform As Double(,), ByRef middle As Double(,), ByRef result As Double(,))

        'CALCULATES RESULT = TRANSFORM x MIDDLE x TRANSFORM', SKIPPING ZERO ELEMENTS

        Dim factor, sum As Double
        Dim row, col, k, l As Integer

        ReDim result(rowCount, rowCount)

        For row = 1 To rowCount
            For col = 1 To rowCount
                sum = 0.0#
                For k = 1 To size
                    factor = transform(row, k)
                    If factor <> 0.0# Then
                        For l = 1 To size
                            sum = sum + factor * transform(col, l) * middle(k, l)
                        Next l
                    End If
                Next k
                result(row, col) = sum
            Next col
        Next row

    End Sub


    ''' <summary>
    ''' Element (row, col) is the dot product of source rows row and col over columnCount entries,
    ''' accumulated in the zeroed result. The result is symmetric, but both halves are computed.
    ''' </summary>
    Public Sub GramMatrix(ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef source As Double(,), ByRef result As Double(,))

        'RESULT = SOURCE x SOURCE'

        Dim row, col, k As Integer

        ReDim result(rowCount, rowCount)

        For row = 1 To rowCount
            For col = 1 To rowCount
                For k = 1 To columnCount
                    result(row, col) = result(row, col) + source(row, k) * source(col, k)
                Next k
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Element (row, col) is the dot product of source columns row and col over rowCount entries.
    ''' Each is computed once, for col at or above row, and written to both halves.
    ''' </summary>
    Public Sub CrossGramMatrix(ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef source As Double(,), ByRef result As Double(,))

        'PREMULTIPLIES THE MATRIX BY ITS TRANSPOSE: RESULT = SOURCE' x SOURCE

        Dim sum As Double
        Dim row, col, k As Integer

        ReDim result(columnCount, columnCount)
        For row = 1 To columnCount
            For col = row To columnCount
                sum = 0.0#
                For k = 1 To rowCount
                    sum = sum + source(k, col) * source(k, row)
                Next k
                result(col, row) = sum
                result(row, col) = sum
            Next col
        Next row
    End Sub

    ''' <summary>
    ''' First gathers the indices of the vector's nonzero entries into nonZero(1..count), then sums
    ''' only over those. Example: a vector (0, 2, 0, 5) gives nonZero 2 and 4 with count 2, halving
    ''' the work per element. Mode 0 reads columnCount vector entries, and modes 1 and 2 read
    ''' rowCount. Mode 2 treats matrix as square, and any other mode leaves result untouched.
    ''' </summary>
    Public Sub MultiplyVectorByMatrix(ByRef mode As Integer, ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef matrix As Double(,), ByRef vector As Double(), ByRef result As Double())

        'MODE 0: RESULT(rowCount) = MATRIX x VECTOR
        'MODE 1: RESULT(columnCount) = VECTOR' x MATRIX
        'MODE 2: RESULT(1) = VECTOR' x MATRIX x VECTOR
        'ZERO ELEMENTS OF THE VECTOR ARE SKIPPED.

        Dim row, other As Integer
        Dim nonZero() As Integer

        Dim idx, k, count As Integer

        Dim sum As Double

        Select Case mode

            Case 0

                ReDim result(rowCount)
                ReDim nonZero(columnCount)
                count = 0
                For idx = 1 To columnCount
                    If vector(idx) <> 0.0# Then
                        count = count + 1
                        nonZero(count) = idx

                    End If
                Next idx
                For row = 1 To rowCount
                    sum = 0.0#
                    For k = 1 To count
                        idx = nonZero(k)
                        sum = sum + matrix(row, idx) * vector(idx)
                    Next k
                    result(row) = sum
                Next row
            Case 1

                ReDim result(columnCount)
                ReDim nonZero(rowCount)
                count = 0
                For idx = 1 To rowCount
                    If vector(idx) <> 0.0# Then
                        count = count + 1
                        nonZero(count) = idx

                    End If
                Next idx
                For row = 1 To columnCount
                    sum = 0.0#
                    For k = 1 To count
                        idx = nonZero(k)
                        sum = sum + matrix(idx, row) * vector(idx)
                    Next k
                    result(row) = sum
                Next row

            Case 2

                ReDim result(1)
                ReDim nonZero(rowCount)
                count = 0
                For idx = 1 To rowCount
                    If vector(idx) <> 0.0# Then
                        count = count + 1
                        nonZero(count) = idx

                    End If
                Next idx
                sum = 0.0#
                For k = 1 To count
                    row = nonZero(k)
                    For idx = 1 To count
                        other = nonZero(idx)
                        ' Only pairs of nonzero entries contribute, so this double loop runs count
                        ' squared times.
                        sum = sum + vector(row) * vector(other) * matrix(row, other)
                    Next idx
                Next k
                result(1) = sum
        End Select

    End Sub

    ''' <summary>
    ''' Returns 0 for a size below 1. Otherwise it sums vector(row) * vector(col) * matrix(row, col)
    ''' over pairs of nonzero entries only, giving the same value as QuadraticForm.
    ''' </summary>
    Public Sub QuadraticFormSparse(ByRef size As Integer, ByRef vector As Double(), ByRef matrix As Double(,), ByRef result As Double)

        'RESULT = VECTOR' x MATRIX x VECTOR, SKIPPING ZERO ELEMENTS OF THE VECTOR

        Dim row, k As Integer
        Dim nonZero() As Integer
        Dim col, l As Integer

        result = 0.0#

        If size < 1 Then

            result = 0.0#
            Exit Sub

        End If

        ReDim nonZero(size)
        Dim count As Integer = 0
        For row = 1 To size
            If vector(row) <> 0.0# Then
                count = count + 1
                nonZero(count) = row
            End If
        Next row
        For k = 1 To count
            row = nonZero(k)
            For l = 1 To count
                col = nonZero(l)
                result = result + vector(row) * vector(col) * matrix(row, col)
            Next l
        Next k

    End Sub

    ''' <summary>
    ''' A size below 1 leaves the result at 0.
    ''' </summary>
    Public Sub DotProduct(ByRef size As Integer, ByRef first As Double(), ByRef second As Double(), ByRef result As Double)

        'INNER PRODUCT OF TWO DOUBLE VECTORS

        result = 0.0#
        Dim k As Integer

        For k = 1 To size
            result = result + first(k) * second(k)
        Next k

    End Sub

    ''' <summary>
    ''' Visits every pair of entries, zero or not; QuadraticFormSparse skips the zero ones.
    ''' </summary>
    Public Sub QuadraticForm(ByRef size As Integer, ByRef vector As Double(), ByRef matrix As Double(,), ByRef result As Double)

        'RESULT = VECTOR' x MATRIX x VECTOR

        Dim row, col As Integer

        result = 0.0#

        If size < 1 Then

            result = 0.0#
            Exit Sub

        End If


        For row = 1 To size
            For col = 1 To size
                result = result + vector(row) * vector(col) * matrix(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Copies the leading size by size block into a new array before inverting, so the caller's
    ''' matrix is unchanged. InvertWithDeterminant zeroes the row and column of any rejected pivot,
    ''' so the matching vector entries drop out of the sum.
    ''' </summary>
    Public Sub InverseQuadraticForm(ByRef size As Integer, ByRef vector As Double(), ByRef matrix As Double(,), ByRef result As Double)

        'RESULT = VECTOR' x INVERSE(MATRIX) x VECTOR

        Dim inverse As Double(,)
        Dim row, col As Integer
        Dim determinant As Double

        result = 0.0#

        If size < 1 Then

            result = 0.0#
            Exit Sub

        End If


        ReDim inverse(size, size)
        For row = 1 To size
            For col = 1 To size
                inverse(row, col) = matrix(row, col)
            Next col
        Next row
        Call InvertWithDeterminant(inverse, size, determinant, GlobalSettings.ChartScale)
        For row = 1 To size
            For col = 1 To size
                result = result + vector(row) * vector(col) * inverse(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' Builds a rows1 * rows2 by columns1 * columns2 matrix in which block (row2, col2) is
    ''' second(row2, col2) times the whole of first. The output indices are (row2 - 1) * rows1 +
    ''' row1 and (col2 - 1) * columns1 + col1. Example: a 2 by 2 first and a 3 by 1 second give a 6
    ''' by 2 result whose row 4 is row 2 of first times second(2, 1).
    ''' </summary>
    Public Sub KroneckerProduct(ByRef rows1 As Integer, ByRef columns1 As Integer, ByRef first As Double(,), ByRef rows2 As Integer, ByRef columns2 As Integer, ByRef second As Double(,), ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef result As Double(,))

        rowCount = rows1 * rows2
        columnCount = columns1 * columns2

        ReDim result(rowCount, columnCount)

        Dim outCol, outRow, row2, row1, col2, col1 As Integer
        outRow = 0

        For row2 = 1 To rows2
            For row1 = 1 To rows1
                outRow = outRow + 1
                outCol = 0
                For col2 = 1 To columns2
                    For col1 = 1 To columns1
                        outCol = outCol + 1
                        result(outRow, outCol) = first(row1, col1) * second(row2, col2)
                    Next col1
                Next col2
            Next row1
        Next row2

    End Sub

    ''' <summary>
    ''' When second(row2, col2) is zero the whole block is skipped, and outCol jumps by columns1 to
    ''' stay aligned; the skipped block keeps the zeros from ReDim.
    ''' </summary>
    Public Sub KroneckerProductSparse(ByRef rows1 As Integer, ByRef columns1 As Integer, ByRef first As Double(,), ByRef rows2 As Integer, ByRef columns2 As Integer, ByRef second As Double(,), ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef result As Double(,))

        'SAME AS THE KRONECKER PRODUCT BUT SKIPS ZERO ELEMENTS OF THE SECOND MATRIX

        rowCount = rows1 * rows2

        columnCount = columns1 * columns2

        ReDim result(rowCount, columnCount)

        Dim factor As Double
        Dim outRow, outCol, row2, row1, col2, col1 As Integer

        outRow = 0
        For row2 = 1 To rows2
            For row1 = 1 To rows1
                outRow = outRow + 1
                outCol = 0

                For col2 = 1 To columns2
                    factor = second(row2, col2)
                    If factor <> 0.0# Then
                        For col1 = 1 To columns1
                            outCol = outCol + 1
                            result(outRow, outCol) = first(row1, col1) * factor
                        Next col1
                    Else
                        outCol = outCol + columns1
                    End If
                Next col2
            Next row1
        Next row2

    End Sub


    ''' <summary>
    ''' Gauss–Jordan elimination in place, without row exchanges, taking the diagonal in order. Only
    ''' a pivot greater than GlobalSettings.ChartScale is used, so negative pivots are rejected as
    ''' well as small ones. Example: a 1 by 1 matrix holding 4 ends with determinant 4 and element
    ''' 0.25.
    ''' </summary>
    Public Sub InvertWithDeterminant(ByRef matrix As Double(,), ByRef size As Integer, ByRef determinant As Double, ByRef tolerance As Double)

        'INVERTS THE MATRIX IN PLACE AND RETURNS ITS DETERMINANT.
        'A PIVOT NOT ABOVE THE TOLERANCE SETS THE DETERMINANT TO 0 AND
        'ZEROES ITS ROW AND COLUMN.

        'GAUSS-JORDAN ELIMINATION

        Dim pivot, factor As Double
        Dim k, col, row, col2, idx As Integer

        determinant = 1.0#
        For k = 1 To size
            ' Cancellation is polled at every 20th pivot.
            If k Mod 20 = 0 Then Call ChartHelpers.PollForCancel()
            pivot = matrix(k, k)
            If pivot > GlobalSettings.ChartScale Then


                determinant = determinant * pivot
                ' Setting the pivot cell to 1 before dividing the row leaves 1 / pivot there,
                ' which is how the inverse is built in the same storage.
                matrix(k, k) = 1.0#
                For col = 1 To size
                    matrix(k, col) = matrix(k, col) / pivot
                Next col
                For row = 1 To size
                    If row <> k Then
                        factor = matrix(row, k)
                        ' Clearing column k first makes the update below leave -factor / pivot in
                        ' that cell.
                        matrix(row, k) = 0.0#
                        For col2 = 1 To size
                            matrix(row, col2) = matrix(row, col2) - matrix(k, col2) * factor
                        Next col2
                    End If
                Next row
            Else
                ' A rejected pivot zeroes the determinant and row and column k. Later steps keep
                ' them zero, since every later update of that row or column multiplies by one of
                ' its own entries.
                determinant = 0.0#
                For idx = 1 To size
                    matrix(k, idx) = 0.0#
                    matrix(idx, k) = 0.0#

                Next idx
            End If
        Next k

    End Sub


    ''' <summary>
    ''' Gauss–Jordan inversion into a new inverse array, leaving source unchanged, with a pivot
    ''' threshold relative to the original diagonal. The limit is ChartScale when source(k, k) is
    ''' below ChartScale and ChartScale * source(k, k) otherwise, and a pivot passes when its
    ''' magnitude exceeds the limit. deficiency counts the rejected pivots, and determinant is the
    ''' product of the accepted ones.
    ''' </summary>
    Public Sub InvertWithRank(ByRef mode As Integer, ByRef source As Double(,), ByRef inverse As Double(,), ByRef size As Integer, ByRef determinant As Double, ByRef deficiency As Integer, ByRef tolerance As Double)

        'MODE 0 INVERTS THE MATRIX, OTHERWISE ONLY ITS DIAGONAL.
        'SINGULAR PIVOTS ARE COUNTED IN deficiency AND THEIR ROW AND COLUMN SET TO 0.

        'GAUSS-JORDAN ELIMINATION

        Dim limit, pivot, factor As Double

        Dim k, col, row, col2, idx As Integer


        ReDim inverse(size, size)

        ' zeroSmall 0 makes this a plain copy of the block, polling for cancellation on long
        ' matrices.
        Call CopyRowsThresholded(1, size, 1, size, source, inverse, 0)


        deficiency = 0
        determinant = 1.0#

        If mode = 0 Then
            For k = 1 To size
                If k Mod 100 = 0 Then Call ChartHelpers.PollForCancel()
                pivot = inverse(k, k)

                If source(k, k) < GlobalSettings.ChartScale Then

                    limit = GlobalSettings.ChartScale

                Else

                    ' Example: source(k, k) of 50 requires a pivot magnitude above 50 times
                    ' ChartScale, so a pivot that elimination has shrunk far below its original
                    ' diagonal counts as singular.
                    limit = GlobalSettings.ChartScale * source(k, k)

                End If

                ' Math.Abs lets negative pivots pass, unlike InvertWithDeterminant.
                If Math.Abs(pivot) > limit Then

                    determinant = determinant * pivot

                    inverse(k, k) = 1.0#

                    For col = 1 To size
                        inverse(k, col) = inverse(k, col) / pivot
                    Next col

                    For row = 1 To size
                        If row <> k Then
                            factor = inverse(row, k)
                            ' Rows with a zero in column k are skipped, saving the row update on
                            ' sparse matrices.
                            If factor <> 0.0# Then
                                inverse(row, k) = 0.0#
                                For col2 = 1 To size
                                    inverse(row, col2) = inverse(row, col2) - inverse(k, col2) * factor
                                Next col2
                            End If
                        End If
                    Next row

                Else

                    'SINGULAR PIVOT
                    deficiency = deficiency + 1

                    ' As in InvertWithDeterminant, row and column k stay zero through the
                    ' remaining steps.
                    For idx = 1 To size
                        inverse(k, idx) = 0.0#
                        inverse(idx, k) = 0.0#
                    Next idx

                End If
            Next k
        Else
            ' This mode only replaces each passing diagonal entry by its reciprocal; every
            ' off-diagonal entry stays as copied from source.
            For k = 1 To size
                pivot = inverse(k, k)
                If source(k, k) < GlobalSettings.ChartScale Then
                    limit = GlobalSettings.ChartScale
                Else
                    limit = GlobalSettings.ChartScale * source(k, k)
                End If
                If Math.Abs(pivot) > limit Then
                    determinant = determinant * pivot
                    inverse(k, k) = 1.0# / inverse(k, k)
                Else
                    ' A failing diagonal entry in this mode keeps its copied value.
                    deficiency = deficiency + 1
                End If
            Next k
        End If

    End Sub

    ''' <summary>
    ''' Returns the diagonal sum boxed as an Object holding a Double; a size below 1 gives 0.
    ''' </summary>
    Public Function Trace(ByRef size As Integer, ByRef matrix As Double(,)) As Object

        Dim sum As Double

        If size < 1 Then

            sum = 0.0#

        Else

            sum = matrix(1, 1)
            Dim k As Integer

            For k = 2 To size
                sum = sum + matrix(k, k)
            Next k

        End If

        Trace = sum

    End Function

    ''' <summary>
    ''' Forms the full product with MultiplyMatricesSum and takes its trace, which costs size cubed
    ''' multiplications; TraceOfProductValue reaches the same sum with size squared.
    ''' </summary>
    Public Function TraceOfProduct(ByRef size As Integer, ByRef first As Double(,), ByRef second As Double(,)) As Object

        Dim product As Double(,)
        Dim result As Object

        ReDim product(0, 0)
        Call MultiplyMatricesSum(0, size, size, size, first, second, product)
        result = Trace(size, product)

        TraceOfProduct = result

    End Function


    ''' <summary>
    ''' Uses trace(first x second) = sum of first(row, col) * second(col, row), so no product matrix
    ''' is built. Example: two 2 by 2 identity matrices give 1 + 0 + 0 + 1 = 2.
    ''' </summary>
    Public Function TraceOfProductValue(ByRef size As Integer, ByRef first As Double(,), ByRef second As Double(,)) As Double

        Dim sum As Double
        Dim row, col As Integer
        sum = 0.0#
        For row = 1 To size
            For col = 1 To size
                sum = sum + first(row, col) * second(col, row)
            Next col
        Next row

        TraceOfProductValue = sum

    End Function

    Public Sub Transpose(ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef source As Double(,), ByRef result As Double(,))

        'TRANSPOSES A RECTANGULAR MATRIX

        Dim row, col As Integer

        ' The result is a new columnCount by rowCount array.
        ReDim result(columnCount, rowCount)

        For row = 1 To rowCount
            For col = 1 To columnCount
                result(col, row) = source(row, col)
            Next col
        Next row

    End Sub

    ''' <summary>
    ''' For each row, copies the first lengths(row) entries, from index 1, into a buffer, sorts it
    ''' with ArraySorter.SortLeadingDoubles and writes it back. Entries past a row's length are
    ''' untouched, and a length of 0 copies nothing back.
    ''' </summary>
    Public Sub SortRowsByLength(ByRef rowCount As Integer, ByRef lengths() As Integer, ByRef values(,) As Double)

        'SORTS EACH ROW VECTOR INTO ASCENDING ORDER.
        'THERE ARE lengths(ROW) ELEMENTS IN EACH ROW.
        Dim length, longest As Integer
        Dim buffer() As Double
        Dim row, k As Integer

        longest = lengths(1)
        For row = 2 To rowCount
            If longest < lengths(row) Then longest = lengths(row)
        Next row
        For row = 1 To rowCount
            length = lengths(row)
            ReDim buffer(length)
            For k = 1 To length
                buffer(k) = values(row, k)
            Next k
            Call ArraySorter.SortLeadingDoubles(length, buffer)
            For k = 1 To length
                values(row, k) = buffer(k)
            Next k
        Next row
    End Sub


    ''' <summary>
    ''' Same as SortRowsByLength for rows 0 to lastRow; element indices within a row still start at
    ''' 1.
    ''' </summary>
    Public Sub SortRowsByLengthZeroBased(ByRef lastRow As Integer, ByRef lengths() As Integer, ByRef values(,) As Double)

        'SORTS EACH ROW VECTOR INTO ASCENDING ORDER, ROWS START AT 0.
        'THERE ARE lengths(ROW) ELEMENTS IN EACH ROW.
        Dim length, longest As Integer
        Dim buffer() As Double
        Dim row, k As Integer

        longest = lengths(0)
        For row = 1 To lastRow
            If longest < lengths(row) Then longest = lengths(row)
        Next row
        For row = 0 To lastRow
            length = lengths(row)
            ReDim buffer(length)
            For k = 1 To length
                buffer(k) = values(row, k)
            Next k
            Call ArraySorter.SortLeadingDoubles(length, buffer)
            For k = 1 To length
                values(row, k) = buffer(k)
            Next k
        Next row

    End Sub

    ''' <summary>
    ''' Adds factor times source to target in place; target must already be allocated to at least
    ''' rowCount by columnCount.
    ''' </summary>
    Public Sub ScaledAdd(ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef factor As Double, ByRef source As Double(,), ByRef target As Double(,))

        'ADDS FACTOR TIMES THE SOURCE MATRIX TO THE TARGET MATRIX.
        'FACTORS OF 1 AND -1 SAVE THE MULTIPLICATIONS.

        Dim row, col As Integer

        If factor = 1.0# Then
            For row = 1 To rowCount
                For col = 1 To columnCount
                    target(row, col) = target(row, col) + source(row, col)
                Next col
            Next row
        Else
            If factor = -1.0# Then
                For row = 1 To rowCount
                    For col = 1 To columnCount
                        target(row, col) = target(row, col) - source(row, col)
                    Next col
                Next row
            Else
                For row = 1 To rowCount
                    For col = 1 To columnCount
                        target(row, col) = target(row, col) + factor * source(row, col)
                    Next col
                Next row
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the size less the number of pivots rejected by InvertWithRank. A square matrix in
    ''' mode 0 is inverted directly; otherwise the rowCount by rowCount Gram matrix source x source'
    ''' is used, which has the same rank as the matrix. Example, in exact arithmetic: a 3 by 5
    ''' matrix of rank 2 gives a 3 by 3 Gram matrix with one rejected pivot, so the result is 2.
    ''' </summary>
    Public Function ComputeRank(ByRef mode As Integer, ByRef rowCount As Integer, ByRef columnCount As Integer, ByRef matrix As Double(,)) As Integer

        Dim determinant As Double
        Dim rank As Integer
        Dim gram(,) As Double
        Dim inverse(,) As Double

        ReDim gram(0, 0)
        ReDim inverse(0, 0)

        Dim inverseMode As Integer

        If mode = 0 And rowCount = columnCount Then
            inverseMode = 0
            ' rank first receives the deficiency from InvertWithRank and is then turned into the
            ' rank.
            Call InvertWithRank(inverseMode, matrix, inverse, rowCount, determinant, rank, GlobalSettings.ChartScale)
            rank = rowCount - rank
        Else
            Call GramMatrix(rowCount, columnCount, matrix, gram)
            inverseMode = 0
            Call InvertWithRank(inverseMode, gram, inverse, rowCount, determinant, rank, GlobalSettings.ChartScale)
            rank = rowCount - rank
        End If

        ComputeRank = rank

    End Function

    ''' <summary>
    ''' Copies the matrix into vectors, reduces it to tridiagonal form, diagonalises that with the
    ''' QL iteration and sorts the results; work carries the subdiagonal between the two steps. In
    ''' mode 0 the elements are read through MapTriangularIndex as source(record, position), and
    ''' vectors and values are not reallocated, so the caller must size them. Any other mode reads
    ''' source as a full matrix and allocates both.
    ''' </summary>
    Public Sub EigenDecomposition(ByRef size As Integer, ByRef mode As Integer, ByRef source As Double(,), ByRef values() As Double, ByRef vectors(,) As Double)

        'EIGENVALUES AND EIGENVECTORS OF A SYMMETRIC MATRIX.
        'THE EIGENVALUES ARE RETURNED IN DESCENDING ORDER WITH THE
        'CORRESPONDING EIGENVECTORS IN THE COLUMNS OF vectors.
        'MODE 0: THE MATRIX IS STORED AS A PACKED LOWER TRIANGLE.

        Dim work(size) As Double

        Dim position, record As Integer
        Dim best As Integer
        Dim maxIterations As Integer = 200

        ChartHelpers.PollForCancel()

        Dim largest As Double
        Dim row, col, k As Integer


        If mode = 0 Then

            For row = 1 To size

                work(row) = 0.0#

                For col = 1 To size

                    MapTriangularIndex(row, col, record, position)
                    vectors(row, col) = source(record, position)

                Next col

            Next row

        Else

            ReDim vectors(size, size)
            ReDim values(size)

            For row = 1 To size
                work(row) = 0.0#
                For col = 1 To size
                    vectors(row, col) = source(row, col)
                Next col
            Next row

        End If

        ' ReduceToTridiagonal replaces vectors by the accumulated transformation, which
        ' TridiagonalQL then rotates into the eigenvectors.
        Call ReduceToTridiagonal(size, values, vectors, work)
        Call TridiagonalQL(size, maxIterations, values, vectors, work)

        ChartHelpers.PollForCancel()

        'SORT THE EIGENVALUES INTO DESCENDING ORDER TOGETHER WITH THEIR EIGENVECTORS

        For k = 1 To size - 1

            If k Mod 4 = 0 Then ChartHelpers.PollForCancel()

            ' A selection sort, descending; with >=, the last of several equal values is chosen.
            ' Example: values 2, 5, 3 become 5, 2, 3 after k = 1 and 5, 3, 2 after k = 2, with the
            ' eigenvector columns swapped alongside.
            best = k
            largest = values(k)

            For col = k + 1 To size
                If values(col) >= largest Then
                    best = col
                    largest = values(col)
                End If
            Next col

            If best <> k Then

                ' values(k) is assigned from largest because values(best) has just been
                ' overwritten.
                values(best) = values(k)
                values(k) = largest
                For row = 1 To size
                    SpecialFunctions.Swap(vectors(row, k), vectors(row, best))
                Next row
            End If
        Next k

    End Sub

    ''' <summary>
    ''' For each l, looks for the first negligible subdiagonal element at or after l. If it is at l,
    ''' eigenvalue l has converged. Otherwise one implicitly shifted sweep of plane rotations runs
    ''' from m - 1 back to l, applying each rotation to the matching pair of eigenvector columns,
    ''' and the search repeats. A size of 1 or less returns at once, leaving diag as given.
    ''' </summary>
    Public Sub TridiagonalQL(ByRef size As Integer, ByRef maxIterations As Integer, ByRef diag() As Double, ByRef vectors(,) As Double, ByRef offDiag() As Double)

        'QL ALGORITHM WITH IMPLICIT SHIFTS FOR A SYMMETRIC TRIDIAGONAL MATRIX.
        'diag HOLDS THE DIAGONAL AND RETURNS THE EIGENVALUES, offDiag HOLDS THE
        'SUBDIAGONAL AND IS DESTROYED. THE EIGENVECTORS ARE ACCUMULATED IN vectors.
        'STOPS WHEN maxIterations IS REACHED FOR ONE EIGENVALUE.

        Dim bVal, cosVal, dd, fVal, gVal, sgn As Double
        Dim k, l2, iter, col, l, again, found, m As Integer
        Dim shift, rVal, sinVal As Double

        If size <= 1 Then
            Exit Sub
        End If

        ' ReduceToTridiagonal leaves the subdiagonal in offDiag(2..size). Shifting it down puts
        ' element i between diag(i) and diag(i + 1) and clears offDiag(size).
        For k = 2 To size
            offDiag(k - 1) = offDiag(k)
        Next k
        offDiag(size) = 0.0#
        For l = 1 To size

            If l Mod 4 = 0 Then ChartHelpers.PollForCancel()

            iter = 0

            Do

                found = -1

                For m = l To size - 1
                    dd = Math.Abs(diag(m)) + Math.Abs(diag(m + 1))
                    ' An element counts as negligible when adding it to the neighbouring diagonal
                    ' magnitudes leaves their floating-point sum unchanged, a test relative to the
                    ' matrix scale with no fixed tolerance.
                    If (Math.Abs(offDiag(m)) + dd) = dd Then
                        found = 0
                        Exit For
                    End If
                Next m

                ' Without a negligible element the block runs to the end, m = size.
                If found <> 0 Then m = size

                If m <> l Then

                    ' Reaching maxIterations for one eigenvalue returns at once, leaving it and
                    ' all later ones unconverged.
                    If iter = maxIterations Then Exit Sub

                    iter = iter + 1
                    ' The shift comes from the leading 2 by 2 block: g = (diag(l + 1) - diag(l)) /
                    ' (2 * offDiag(l)) and r = sqrt(g * g + 1). Adding r with the sign of g keeps
                    ' the denominator below free of cancellation.
                    gVal = (diag(l + 1) - diag(l)) / (2.0# * offDiag(l))
                    rVal = Math.Sqrt(gVal * gVal + 1.0#)
                    sgn = Math.Sign(gVal)

                    ' Math.Sign returns 0 for 0, which would make the denominator g + r * sign
                    ' zero when g is 0; using 1 keeps it at r.
                    If sgn = 0.0# Then sgn = 1.0#

                    gVal = diag(m) - diag(l) + offDiag(l) / (gVal + Math.Abs(rVal) * sgn)
                    sinVal = 1.0#
                    cosVal = 1.0#
                    shift = 0.0#

                    For k = m - 1 To l Step -1

                        l2 = k + 1
                        fVal = sinVal * offDiag(k)
                        bVal = cosVal * offDiag(k)

                        ' The rotation divides by the larger of fVal and gVal, so the square root
                        ' never sees a ratio above 1 and cannot overflow.
                        If Math.Abs(fVal) >= Math.Abs(gVal) Then

                            cosVal = gVal / fVal
                            rVal = Math.Sqrt(cosVal * cosVal + 1.0#)
                            offDiag(l2) = fVal * rVal
                            sinVal = 1.0# / rVal
                            cosVal = cosVal * sinVal

                        Else

                            sinVal = fVal / gVal
                            rVal = Math.Sqrt(sinVal * sinVal + 1.0#)
                            offDiag(l2) = gVal * rVal
                            cosVal = 1.0# / rVal
                            sinVal = sinVal * cosVal

                        End If

                        gVal = diag(l2) - shift
                        rVal = (diag(k) - gVal) * sinVal + 2.0# * cosVal * bVal
                        shift = sinVal * rVal
                        diag(l2) = gVal + shift
                        gVal = cosVal * rVal - bVal

                        ' Applies the same rotation to columns k and k + 1 of the eigenvectors,
                        ' for every row.
                        For col = 1 To size
                            fVal = vectors(col, l2)
                            vectors(col, l2) = sinVal * vectors(col, k) + cosVal * fVal
                            vectors(col, k) = cosVal * vectors(col, k) - sinVal * fVal
                        Next col

                    Next k
                    ' The sweep's accumulated values finish diag(l) and offDiag(l), offDiag(m) is
                    ' cleared, and again forces another pass for the same l.
                    diag(l) = diag(l) - shift
                    offDiag(l) = gVal
                    offDiag(m) = 0.0#
                    again = -1

                Else

                    again = 0

                End If

            Loop While (again <> 0)

        Next l

    End Sub


    ''' <summary>
    ''' Processes rows from size down to 2. For each row, the part left of the diagonal is scaled
    ''' and turned into a Householder vector u, which is stored back in that row, with u / h in the
    ''' matching column. It then updates the remaining lower triangle as A - q u' - u q'. A second
    ''' pass accumulates the transformations in a, which TridiagonalQL then starts from. The
    ''' reduction reads only the diagonal and lower triangle of the input.
    ''' </summary>
    Public Sub ReduceToTridiagonal(ByRef size As Integer, ByRef diag() As Double, ByRef a(,) As Double, ByRef offDiag() As Double)

        'REDUCES THE SYMMETRIC MATRIX a TO TRIDIAGONAL FORM BY HOUSEHOLDER
        'TRANSFORMATIONS. THE DIAGONAL IS RETURNED IN diag, THE SUBDIAGONAL IN
        'offDiag AND a IS REPLACED BY THE ACCUMULATED TRANSFORMATION MATRIX.

        Dim fVal, gVal As Double
        Dim sgn, h, hh As Double
        Dim row, col, k, l As Integer
        Dim scale As Double

        If size > 1 Then
            For row = size To 2 Step -1
                If row Mod 4 = 0 Then ChartHelpers.PollForCancel()
                l = row - 1
                h = 0.0#
                scale = 0.0#
                ' With one element left of the diagonal there is nothing to reduce; that element
                ' is itself the subdiagonal entry.
                If l <= 1 Then
                    offDiag(row) = a(row, l)
                Else
                    For k = 1 To l
                        scale = scale + Math.Abs(a(row, k))
                    Next k
                    ' A row that is negligible in total magnitude is skipped, leaving h at 0 so
                    ' the accumulation pass skips it too.
                    If Math.Abs(scale) < GlobalSettings.ChartScale Then
                        offDiag(row) = a(row, l)
                    Else
                        ' Dividing by the row's absolute sum before squaring keeps h, the sum of
                        ' squares, from overflowing or underflowing.
                        For k = 1 To l
                            a(row, k) = a(row, k) / scale
                            h = h + a(row, k) * a(row, k)
                        Next k
                        fVal = a(row, l)
                        sgn = Math.Sign(fVal)
                        If sgn = 0.0# Then sgn = 1.0#
                        ' gVal takes the opposite sign to fVal, so fVal - gVal below adds
                        ' magnitudes instead of cancelling.
                        gVal = -Math.Sqrt(h) * sgn
                        offDiag(row) = scale * gVal
                        h = h - fVal * gVal
                        a(row, l) = fVal - gVal
                        fVal = 0.0#
                        If h <> 0.0# Then
                            For col = 1 To l
                                ' u / h is kept in the upper triangle for the accumulation pass.
                                ' The loop also forms p = A u / h in offDiag(1..l) from the lower
                                ' triangle only, while fVal collects u' p. Those offDiag entries
                                ' are free here because they are set only when their own rows are
                                ' processed later.
                                a(col, row) = a(row, col) / h
                                gVal = 0.0#
                                For k = 1 To col
                                    gVal = gVal + a(col, k) * a(row, k)
                                Next k
                                If l > col Then

                                    For k = col + 1 To l
                                        gVal = gVal + a(k, col) * a(row, k)
                                    Next k

                                End If
                                offDiag(col) = gVal / h

                                fVal = fVal + offDiag(col) * a(row, col)
                            Next col
                            ' hh = u' p / (2h), which turns p into q = p - hh u in the next loop.
                            hh = fVal / (h + h)
                            For col = 1 To l
                                fVal = a(row, col)
                                gVal = offDiag(col) - hh * fVal
                                offDiag(col) = gVal

                                For k = 1 To col
                                    a(col, k) = a(col, k) - fVal * offDiag(k) - gVal * a(row, k)
                                Next k

                            Next col

                        End If
                    End If
                End If
                ' h doubles as a marker: a nonzero diag(row) tells the accumulation pass that a
                ' transformation was applied at this row.
                diag(row) = h
            Next row

        End If
        ' diag(1) has no transformation, and offDiag(1) has no subdiagonal element to hold.
        diag(1) = 0.0#
        offDiag(1) = 0.0#
        For row = 1 To size
            l = row - 1
            ' Applies this row's stored transformation to the accumulated matrix built so far in
            ' the leading rows and columns.
            If diag(row) <> 0.0# Then
                For col = 1 To l
                    gVal = 0.0#
                    For k = 1 To l
                        gVal = gVal + a(row, k) * a(k, col)
                    Next k
                    For k = 1 To l
                        a(k, col) = a(k, col) - gVal * a(k, row)
                    Next k

                Next col

            End If
            ' The marker is replaced by the tridiagonal matrix's diagonal element, and row and
            ' column row of a become those of the identity, so later rows see a clean block.
            diag(row) = a(row, row)
            a(row, row) = 1.0#
            If l >= 1 Then
                For col = 1 To l
                    a(row, col) = 0.0#
                    a(col, row) = 0.0#
                Next col
            End If
        Next row

        Call ChartHelpers.PollForCancel()

    End Sub


    ''' <summary>
    ''' A matrix with its sizes; Clone copies Data into a new array, so the clone can be changed
    ''' independently.
    ''' </summary>
    <Serializable()> _
    Public Structure MatrixType
        Implements ICloneable

        Dim ColumnCount As Integer
        Dim RowCount As Integer
        Dim Data As Double(,)
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim temp As New MatrixType
            temp.ColumnCount = Me.ColumnCount
            temp.RowCount = Me.RowCount
            If Data IsNot Nothing Then
                temp.Data = CType(Data.Clone, Double(,))
            End If
            Return temp
        End Function
    End Structure

    ''' <summary>
    ''' Input to FillPrintSettings: one or more tables of the same size sharing row and column
    ''' labels, plus layout flags and texts. Arrays are indexed from 1, and each count field gives
    ''' how many entries of the matching array are used.
    ''' </summary>
    Public Structure MatrixSource
        Dim TableCount As Integer
        Dim RowCount As Integer
        Dim ColumnCount As Integer
        Dim RowHeading As String
        Dim ColumnHeaders As Object()
        Dim ColumnLabelsBold As Boolean
        Dim HeadingText As String
        ''' <summary>
        ''' Row labels; Nothing tells FillPrintSettings that none were given.
        ''' </summary>
        Dim HeaderRow As Object()
        Dim HasRowLabels As Boolean
        ''' <summary>
        ''' One label per table, read from index 1 when not Nothing.
        ''' </summary>
        Dim RowLabelSource() As String
        Dim RowLabelsBold As Boolean
        Dim ShowTotal As Boolean
        ''' <summary>
        ''' One ColumnSpec per table, from index 1.
        ''' </summary>
        Dim CellGrids As ColumnSpec()
        Dim HeadersBold As Boolean
        Dim HeadersUnderlined As Boolean
        Dim DoubleSpaced As Boolean
        Dim HeaderFlag As Integer
        ''' <summary>
        ''' Nonzero hides column headers; CreatePrintTable sets 1 when no labels are given.
        ''' </summary>
        Dim NoColumnHeaders As Integer
        Dim IgnoreHeaderWidthsFlag As Integer
        Dim HeaderStyle As Integer
        Dim Justify As Integer
        Dim WidthMode As OutputTarget
        Dim CustomWidthSpec As String
        Dim NotInTree2 As Boolean
        Dim SectionTitle2 As String
        Dim SectionTreeTitle As String
        Dim SectionSubTitle2 As String
        Dim CornerTextCount As Integer
        Dim CornerTexts As String()
        Dim FooterCount As Integer
        Dim Footers As String()
        Dim BottomInfo1Count As Integer
        Dim BottomInfo1Items As String()
        Dim BottomInfo2Count As Integer
        Dim BottomInfo2Items As String()

        ''' <summary>
        ''' Sets bold for the headers and both label sets together, always underlines headers, and
        ''' sets ShowTotal.
        ''' </summary>
        Public Sub SetBoldFlags(Optional ByVal bold As Boolean = True, Optional ByVal showTotals As Boolean = True)

            HeadersBold = bold
            HeadersUnderlined = True
            ColumnLabelsBold = bold
            RowLabelsBold = bold
            ShowTotal = showTotals

        End Sub

        ''' <summary>
        ''' Existing contents are discarded. Index 0 of CellGrids is allocated but never filled, and
        ''' Resize(0, 0, 0) leaves only that empty entry and one-slot label arrays.
        ''' </summary>
        Public Sub Resize(ByVal tables As Integer, ByVal rows As Integer, ByVal columns As Integer)

            'SETS THE SIZES OF THE TABLES AND ALLOCATES THEIR ARRAYS.

            TableCount = tables
            RowCount = rows
            ColumnCount = columns
            ReDim HeaderRow(RowCount)
            ReDim ColumnHeaders(ColumnCount)
            ReDim CellGrids(TableCount)
            Dim i As Integer
            For i = 1 To TableCount
                ReDim CellGrids(i).Cells(RowCount, ColumnCount)
                ReDim CellGrids(i).RowValues(RowCount)
                ReDim CellGrids(i).ColumnValues(ColumnCount)
            Next i

        End Sub

    End Structure


    ''' <summary>
    ''' Justify stores these values; FillPrintSettings adds one before using them as the column
    ''' justification.
    ''' </summary>
    Public Enum Defaults
        [Default] = -1
        Left = 0
        Center = 1
        Right = 2
        ' Passed by report writers as a default justification; nothing assigns them a number.
        Alternative = 3
        Standard = 4
    End Enum


    ''' <summary>
    ''' One table's cells, with its row totals, column totals and the corner value printed where the
    ''' total row and column meet.
    ''' </summary>
    Public Structure ColumnSpec
        Dim Cells(,) As Object
        Dim RowValues() As Object
        Dim ColumnValues() As Object
        Dim CornerValue As Object
    End Structure

    ''' <summary>
    ''' Custom makes FillPrintSettings parse CustomWidthSpec into explicit column widths.
    ''' </summary>
    Public Enum OutputTarget
        Automatic = 0
        Fixed = 1
        Custom = 2
    End Enum


    ''' <summary>
    ''' Column and row-label settings passed alongside MatPrintType; Clone copies both arrays into
    ''' new arrays.
    ''' </summary>
    <Serializable()> _
    Public Structure MatPrintExtraType
        Implements ICloneable

        Dim ColumnJustifyType As Integer
        Dim ColumnWidthType As Integer
        Dim CustomColumnWidths() As Single
        Dim RowLabelPrintFlag As Integer
        ''' <summary>
        ''' 0 when there are no row labels; otherwise the label ruler gets one more item.
        ''' </summary>
        Dim NumRowLabels As Integer
        Dim Procedure As Integer
        Dim RowLabels() As String
        Dim RowLabelsTitle1 As String
        Dim RowLabelsTitle0 As String
        Dim NotInTree As Boolean

        Public Function Clone() As Object Implements ICloneable.Clone

            Dim copy As MatPrintExtraType

            copy.ColumnJustifyType = Me.ColumnJustifyType
            copy.ColumnWidthType = Me.ColumnWidthType
            copy.NumRowLabels = Me.NumRowLabels
            copy.Procedure = Me.Procedure
            copy.RowLabelPrintFlag = Me.RowLabelPrintFlag
            If Not CustomColumnWidths Is Nothing Then
                copy.CustomColumnWidths = CType(CustomColumnWidths.Clone, Single())
            End If
            If Not RowLabels Is Nothing Then
                copy.RowLabels = CType(RowLabels.Clone, String())
            End If
            copy.RowLabelsTitle1 = Me.RowLabelsTitle1
            copy.RowLabelsTitle0 = Me.RowLabelsTitle0
            copy.NotInTree = Me.NotInTree

            Return copy

        End Function

    End Structure


    ''' <summary>
    ''' Holds every setting for printing one matrix table. Clone copies each field shown, cloning
    ''' the string arrays when present and passing the rulers and Page through their own Clone
    ''' methods.
    ''' </summary>
    <Serializable()> _
    Public Structure MatPrintType
        Implements ICloneable

        Dim BoldHeaders As Integer
        Dim BoldRowLabels As Integer
        Dim BoldColumnLabels As Integer
        Dim CFlag As Integer
        Dim ColFormat() As String
        Dim ColHead() As String
        Dim ColumnHeading As String
        Dim CornerText1 As String
        Dim CornerText2 As String
        Dim CornerText3 As String
        Dim CornerText4 As String
        Dim CornerText5 As String
        Dim DataRuler As Reporting2.RulerType
        Dim Dbl As Integer
        Dim DoubleSpace As Integer
        Dim FixedColumn As Integer
        Dim FixedColumnFormat As String
        Dim FixedColumnLabel1 As String
        Dim FixedColumnLabel2 As String
        Dim Footer1 As String
        Dim Footer2 As String
        Dim Footer3 As String
        Dim Footer4 As String
        Dim Footer5 As String
        Dim Footer6 As String
        Dim BottomInfo1_1 As String
        Dim BottomInfo1_2 As String
        Dim BottomInfo1_3 As String
        Dim BottomInfo1_4 As String
        Dim BottomInfo1_5 As String
        Dim BottomInfo1_6 As String
        Dim BottomInfo2_1 As String
        Dim BottomInfo2_2 As String
        Dim BottomInfo2_3 As String
        Dim BottomInfo2_4 As String
        Dim BottomInfo2_5 As String
        Dim BottomInfo2_6 As String
        Dim LabelRuler As Reporting2.RulerType
        Dim MatFormat As Integer
        Dim MaxColumns As Integer
        Dim MaxRows As Integer
        Dim NumColumns As Integer
        ''' <summary>
        ''' 1 or 2 header rows; with 2, each column label is split over grid rows 0 and 1.
        ''' </summary>
        Dim NumHeaders As Integer
        Dim NumRows As Integer
        Dim Page As Reporting2.PageTitleType
        Dim PrintedTitle As Integer
        ''' <summary>
        ''' Printed lines per matrix row: one per table, plus one when double spaced.
        ''' </summary>
        Dim RowsPerCell As Integer
        Dim SectionTitle As String
        Dim SectionSubTitle As String
        Dim SectionTreeTitleAdd As String
        ''' <summary>
        ''' 0 prints the total row and column, 1 leaves them out.
        ''' </summary>
        Dim SkipTotal As Integer
        Dim SkipRowTotal As Integer
        Dim SkipColumnTotal As Integer
        Dim SkipBlankLineAfterTitle As Integer
        Dim SwitchRC As Integer
        Dim UnderlineHeaders As Integer
        Dim UnderlineNextToLast As Integer
        Dim HideColumnHeaders As Integer
        Dim IgnoreColumnHeaderWidths As Integer


        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim mp As New MatPrintType

            mp.BoldHeaders = Me.BoldHeaders
            mp.BoldRowLabels = Me.BoldRowLabels
            mp.BoldColumnLabels = Me.BoldColumnLabels
            mp.CFlag = Me.CFlag
            If Not ColFormat Is Nothing Then
                mp.ColFormat = CType(ColFormat.Clone, String())
            End If
            If Not ColHead Is Nothing Then
                mp.ColHead = CType(ColHead.Clone, String())
            End If
            mp.ColumnHeading = Me.ColumnHeading
            mp.CornerText1 = Me.CornerText1
            mp.CornerText2 = Me.CornerText2
            mp.CornerText3 = Me.CornerText3
            mp.CornerText4 = Me.CornerText4
            mp.CornerText5 = Me.CornerText5
            mp.DataRuler = CType(DataRuler.Clone, Reporting2.RulerType)
            mp.Dbl = Me.Dbl
            mp.DoubleSpace = Me.DoubleSpace
            mp.FixedColumn = Me.FixedColumn
            mp.FixedColumnFormat = Me.FixedColumnFormat
            mp.FixedColumnLabel1 = Me.FixedColumnLabel1
            mp.FixedColumnLabel2 = Me.FixedColumnLabel2
            mp.Footer1 = Me.Footer1
            mp.Footer2 = Me.Footer2
            mp.Footer3 = Me.Footer3
            mp.Footer4 = Me.Footer4
            mp.Footer5 = Me.Footer5
            mp.Footer6 = Me.Footer6
            mp.BottomInfo1_1 = Me.BottomInfo1_1
            mp.BottomInfo1_2 = Me.BottomInfo1_2
            mp.BottomInfo1_3 = Me.BottomInfo1_3
            mp.BottomInfo1_4 = Me.BottomInfo1_4
            mp.BottomInfo1_5 = Me.BottomInfo1_5
            mp.BottomInfo1_6 = Me.BottomInfo1_6
            mp.BottomInfo2_1 = Me.BottomInfo2_1
            mp.BottomInfo2_2 = Me.BottomInfo2_2
            mp.BottomInfo2_3 = Me.BottomInfo2_3
            mp.BottomInfo2_4 = Me.BottomInfo2_4
            mp.BottomInfo2_5 = Me.BottomInfo2_5
            mp.BottomInfo2_6 = Me.BottomInfo2_6
            mp.LabelRuler = CType(LabelRuler.Clone, Reporting2.RulerType)
            mp.MatFormat = Me.MatFormat
            mp.MaxColumns = Me.MaxColumns
            mp.MaxRows = Me.MaxRows
            mp.NumColumns = Me.NumColumns
            mp.NumHeaders = Me.NumHeaders
            mp.NumRows = Me.NumRows
            mp.Page = CType(Page.Clone, Reporting2.PageTitleType)
            mp.PrintedTitle = Me.PrintedTitle
            mp.RowsPerCell = Me.RowsPerCell
            mp.SectionTitle = Me.SectionTitle
            mp.SectionTreeTitleAdd = Me.SectionTreeTitleAdd
            mp.SectionSubTitle = Me.SectionSubTitle
            mp.SkipBlankLineAfterTitle = Me.SkipBlankLineAfterTitle
            mp.SkipTotal = Me.SkipTotal
            mp.SkipRowTotal = Me.SkipRowTotal
            mp.SkipColumnTotal = Me.SkipColumnTotal
            mp.SwitchRC = Me.SwitchRC
            mp.UnderlineHeaders = Me.UnderlineHeaders
            mp.UnderlineNextToLast = Me.UnderlineNextToLast
            mp.HideColumnHeaders = Me.HideColumnHeaders
            mp.IgnoreColumnHeaderWidths = Me.IgnoreColumnHeaderWidths


            Return mp

        End Function


        ''' <summary>
        ''' Applies the same rule as FillPrintSettings: at least 13 items, otherwise one per column
        ''' plus one each for row labels and totals, with item 0 at style 1 when there are row
        ''' labels and at the column justification otherwise.
        ''' </summary>
        Friend Sub SetLabelRuler(ByVal extra As MatPrintExtraType)

            With LabelRuler

                .NumItems = SpecialFunctions.GetMax(13, NumColumns + If(extra.NumRowLabels <= 0, 0, 1) + If(SkipTotal <> 0, 0, 1))
                ReDim .TB(.NumItems)
                ReDim .Style(.NumItems)
                If extra.NumRowLabels = 0 Then
                    .Style(0) = extra.ColumnJustifyType
                Else
                    .Style(0) = 1
                End If

                Dim i As Integer

                'WILL WORK FOR EITHER CASE
                For i = 1 To .NumItems
                    .Style(i) = extra.ColumnJustifyType
                Next i

            End With

        End Sub

    End Structure

End Module


End Namespace
