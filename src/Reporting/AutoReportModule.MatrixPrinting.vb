' Prints a two-dimensional matrix as one or more report tables, splitting the rows into page-sized
' bands and the columns into chunks narrow enough to fit the available width. PrintStringMatrix
' works from a string matrix with separate label arrays, while PrintObjectMatrix first turns
' spec.ColFormat codes into per-column formats, applies them to the cells and then hands off to
' PrintMatrixReport. Each path first pads the per-column justification and fixed-spacing arrays in
' he.AutoReport to cover every column, then builds header and body arrays with the row label in
' column 1. It measures each chunk with CalculateTableLayout and drops columns from the right
' until the chunk fits. Every chunk goes to CreateReportWithBottomInfo with a block kind, and the
' footer lines gathered at the start are passed only with the chunk that finishes the matrix. Each
' routine ends by replacing he.AutoReport with a new AutoReportType, so settings written into it
' do not reach the next report.
Imports ZENDEZO

Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Reads values(r, c), rowLabels(r), headers1(c) and headers2(c) as 1-based, for r from 1 to
    ''' spec.NumRows and c from 1 to spec.NumColumns; headers2 is read only when spec.NumHeaders is
    ''' 2, and level is not read here.
    ''' </summary>
    Public Sub PrintStringMatrix(ByRef level As Integer, ByRef spec As MatrixPrintHelpers.MatPrintType, ByRef values As String(,), ByRef rowLabels As String(), ByRef headers1 As String(), ByRef headers2 As String(), ByRef he As Reporting2.HeType, Optional ByVal justification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center)
        Dim height0, height1, height2 As Integer
        Dim items0(), lines0() As Object
        Dim ruler0 As Reporting2.RulerType
        Dim text0(,) As String
        Dim width0 As Double
        Dim style0 As Integer
        Dim items1(), lines1() As Object
        Dim ruler1 As Reporting2.RulerType
        Dim text1(,) As String
        Dim width1 As Double
        Dim style1 As Integer
        Dim items2(), lines2() As Object
        Dim ruler2 As Reporting2.RulerType
        Dim text2(,) As String
        Dim width2 As Double
        Dim style2 As Integer
        Dim colIndex As Integer
        Dim headerCells(0, 0) As Object
        Dim lastCol, lastRow, firstCol As Integer
        Dim lineCount As Integer
        Dim numCols, numRows As Integer
        Dim count0, index0, count1, index1, count2, index2 As Integer
        Dim oldUpper As Integer
        Dim rowIndex As Integer
        Dim subTitle As String
        Dim pageNumber As Integer
        Dim bodyCells(,) As Object
        Dim layoutWidth As Single
        Dim justifications() As MatrixPrintHelpers.Defaults
        Dim columnWidths() As Single
        Dim spacings() As Single
        Dim lastColIndex As Integer
        Dim tableRuler As Reporting2.RulerType
        Dim tableExtent As Integer
        Dim availableWidth As Integer
        Dim margin As Double
        Dim tableWidth As Double

        colIndex = 1

        rowIndex = 0

        ' These upper bounds only size the justification and spacing arrays; the paging loops
        ' below run over spec.NumRows and spec.NumColumns.
        numRows = values.GetUpperBound(0)
        numCols = values.GetUpperBound(1)

        ReDim bodyCells(numRows, numCols + 1)

        ' Justifications already stored up to oldUpper are kept, and only new slots receive the
        ' default; for example, an existing upper bound of 3 with numCols 5 keeps slots 1 to 3 and
        ' fills slots 4 to 6.
        If (he.AutoReport.ColumnJustification Is Nothing) Then
            oldUpper = 0
        Else
            oldUpper = he.AutoReport.ColumnJustification.GetUpperBound(0)
        End If

        he.AutoReport.DefaultColumnJustification = justification

        ' ReDim Preserve also creates the array when it was Nothing, so the fill loop below can
        ' index it right away.
        ReDim Preserve he.AutoReport.ColumnJustification(numCols + 1)

        For k As Integer = oldUpper + 1 To numCols + 1
            he.AutoReport.ColumnJustification(k) = he.AutoReport.DefaultColumnJustification
        Next

        ' Slots added here stay at zero; the chunk loop copies them per column into spacings.
        ReDim Preserve he.AutoReport.FixedColumnSpacings(numCols + 1)

        ' At most 14 data columns are tried per chunk, plus the label column; the width test below
        ' can narrow the chunk further.
        spec.MaxColumns = 14

        width0 = 0.0
        ReDim lines0(0), items0(0), text0(0, 0)
        style0 = 0

        ' Three footer groups (indexes 0, 1 and 2) are collected into separate buffers, with
        ' style2 starting at 3 and the others at 0; their heights shorten the page, and the
        ' buffers are passed on only with the final chunk.
        CollectFooterLines(True, 0, spec, count0, lines0, index0, height0, items0, text0, ruler0, width0, he, 0.5F, style0)

        width1 = 0.0
        ReDim lines1(0), items1(0), text1(0, 0)
        style1 = 0

        CollectFooterLines(True, 1, spec, count1, lines1, index1, height1, items1, text1, ruler1, width1, he, 0.5F, style1)

        width2 = 0.0
        ReDim lines2(0), items2(0), text2(0, 0)
        style2 = 3

        CollectFooterLines(True, 2, spec, count2, lines2, index2, height2, items2, text2, ruler2, width2, he, 0.5F, style2)

        ' One line for the title, one more when SkipBlankLineAfterTitle is 0 (Abs(0 - 1) = 1,
        ' while a value of 1 adds nothing), and one per header row; with SkipBlankLineAfterTitle
        ' 0, two headers and footer heights 1, 2 and 0, lineCount is 1 + 1 + 2 + 3 = 7.
        lineCount = 1 + Math.Abs(spec.SkipBlankLineAfterTitle - 1) + spec.NumHeaders
        lineCount = lineCount + (height2 + height0 + height1)

        spec.MaxRows = MatrixPrintHelpers.CalcRowsPerPage(1, 1, lineCount)

        spec.MaxRows = spec.MaxRows - 1

        ' The floor of 1 keeps the Step of the band loop positive; a Step of 0 would never advance
        ' firstRow.
        If (spec.MaxRows < 1) Then spec.MaxRows = 1

        pageNumber = 0

        subTitle = spec.SectionSubTitle

        ' Bands of spec.MaxRows rows; with NumRows 25 and MaxRows 10 they cover rows 1-10, 11-20
        ' and 21-25.
        For firstRow As Integer = 1 To spec.NumRows Step spec.MaxRows

            ' A cancel check is made only on bands whose first row is a multiple of 10.
            If (firstRow Mod 10 = 0) Then ChartHelpers.PollForCancel()

            lastRow = firstRow + spec.MaxRows - 1

            If (lastRow > spec.NumRows) Then lastRow = spec.NumRows

            firstCol = 1

            ' The outer Do walks column chunks across the current band and ends once a chunk has
            ' reached spec.NumColumns.
            Do
                lastCol = firstCol + spec.MaxColumns - 1

                ' The inner Do tries a column range and drops the rightmost column after each
                ' layout that is too wide.
                Do
                    If (lastCol > spec.NumColumns) Then lastCol = spec.NumColumns

                    ' The extra 1 is the label column; firstCol 15 and lastCol 28 give 14 data
                    ' columns plus 1, so numCols is 15.
                    numCols = lastCol - firstCol + 1 + 1
                    numRows = lastRow - firstRow + 1

                    ' Both arrays are rebuilt on each attempt and used from index 1; the label
                    ' sits in column 1 and data starts at column 2.
                    ReDim headerCells(spec.NumHeaders, numCols)

                    ReDim bodyCells(numRows, numCols)

                    rowIndex = 0

                    For r1 As Integer = firstRow To lastRow
                        rowIndex = rowIndex + 1
                        bodyCells(rowIndex, 1) = rowLabels(r1)
                    Next

                    If (spec.NumHeaders = 2) Then

                        headerCells(1, 1) = spec.CornerText1
                        headerCells(2, 1) = spec.CornerText2

                    Else

                        headerCells(1, 1) = spec.CornerText1

                    End If

                    colIndex = 1

                    For c1 As Integer = firstCol To lastCol

                        colIndex = colIndex + 1

                        If (spec.NumHeaders = 2) Then

                            headerCells(1, colIndex) = headers1(c1)
                            headerCells(2, colIndex) = headers2(c1)

                        Else

                            headerCells(1, colIndex) = headers1(c1)

                        End If

                        rowIndex = 0

                        For r1 As Integer = firstRow To lastRow

                            rowIndex = rowIndex + 1

                            bodyCells(rowIndex, colIndex) = values(r1, c1)

                        Next

                    Next

                    ' The label column is always left-justified; the other columns take their
                    ' justification and spacing from the source column number c1, so a column
                    ' keeps its settings whichever chunk it falls in.
                    justifications = New MatrixPrintHelpers.Defaults(spec.MaxColumns + 1) {}
                    justifications(1) = MatrixPrintHelpers.Defaults.Left

                    spacings = New Single(spec.MaxColumns + 1) {}

                    colIndex = 1

                    For c1 As Integer = firstCol To lastCol
                        colIndex = colIndex + 1
                        justifications(colIndex) = he.AutoReport.ColumnJustification(c1)
                        spacings(colIndex) = he.AutoReport.FixedColumnSpacings(c1)
                    Next

                    tableWidth = 0

                    ' columnWidths and tableRuler are read right after this call, so the call is
                    ' expected to fill them for the current chunk.
                    tableWidth = CalculateTableLayout(numRows, numCols, headerCells, bodyCells, Nothing, justifications, he.AutoReport.DefaultColumnJustification, he.AutoReport.TableColumnSpacingMultFactor, spacings, False, spec.BoldHeaders <> 0, columnWidths, tableRuler, layoutWidth)

                    ' Ruler position of the last column in the chunk, floored at 0; numCols 15
                    ' gives 13.
                    lastColIndex = Math.Max(0, numCols - 2)
                    margin = 0.5

                    availableWidth = CInt(ChartHelpers.DaysToMinutes(GetDefaultFontSize() - margin))

                    ' With style 2 the ruler position alone gives the extent; with style 1 the
                    ' width of column numCols - 1 is added to it.
                    Select Case (tableRuler.Style(lastColIndex))
                        Case 2
                            tableExtent = CInt(tableRuler.TB(lastColIndex))
                        Case 1
                            tableExtent = CInt(tableRuler.TB(lastColIndex) + columnWidths(numCols - 1))
                    End Select

                    ' A chunk of a single column is accepted even when it is too wide, so every
                    ' pass of the outer Do prints at least one column and moves on.
                    If (tableExtent <= availableWidth OrElse lastCol <= firstCol) Then Exit Do

                    ' The arrays are rebuilt on the next attempt with one column fewer.
                    lastCol = lastCol - 1

                Loop While lastCol >= firstCol

                ' The page number counts chunks across all bands and does not restart per band.
                pageNumber = pageNumber + 1

                ' The subtitle is the section subtitle, or a string-table text when it is empty,
                ' followed by a string-table separator and the chunk number.
                subTitle = Trim(If(spec.SectionSubTitle = "", StringTable.ReadString(525863), spec.SectionSubTitle))

                subTitle = subTitle & StringTable.ReadString(50523) & pageNumber

                ' A single chunk holding the whole matrix uses Default2 with footers and no
                ' subtitle; otherwise the first chunk is FirstPart, the chunk ending at the last
                ' row and column is LastPart with footers, and the rest are MiddlePart; two bands
                ' of two column chunks give FirstPart, MiddlePart, MiddlePart, LastPart.
                If (firstCol = 1 And firstRow = 1) Then

                    If (lastCol = spec.NumColumns And lastRow = spec.NumRows) Then

                        CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, lines2, style2, lines0, style0, lines1, style1, he, BlockKind.Default2, "")

                    Else

                        CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, he, BlockKind.FirstPart, subTitle)

                    End If

                ElseIf (lastCol = spec.NumColumns And lastRow = spec.NumRows) Then

                    CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, lines2, style2, lines0, style0, lines1, style1, he, BlockKind.LastPart, subTitle)

                Else

                    CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, he, BlockKind.MiddlePart, subTitle)

                End If

                ' The next chunk starts right after the last column that fit.
                firstCol = lastCol + 1

            Loop While lastCol <> spec.NumColumns
        Next

        ' Discards the per-column justifications and spacings set up above.
        he.AutoReport = New AutoReportType()

    End Sub

    ''' <summary>
    ''' Cells are laid out as PrintMatrixReport expects, with labels in row or column 0 and headers
    ''' before the data, and justification becomes the default for columns without their own
    ''' setting.
    ''' </summary>
    Public Sub PrintObjectMatrix(ByRef spec As MatrixPrintHelpers.MatPrintType, ByRef cells As Object(,), ByRef he As Reporting2.HeType, Optional ByVal justification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Left)

        Dim formats() As AutoDecimalFormatSpec
        Dim formatIndex As Integer
        Dim lastFormat As Integer
        Dim lastCol As Integer

        Dim lastRow As Integer = cells.GetUpperBound(0)
        lastCol = cells.GetUpperBound(1)
        ReDim formats(lastCol)
        ' spec.ColFormat holds format codes as text, used cyclically across the columns.
        lastFormat = spec.ColFormat.GetUpperBound(0)

        For col As Integer = 1 To lastCol
            ' Columns cycle through the codes by Mod; with lastFormat 2, columns 1 to 5 give 1, 2,
            ' 0, 1, 2 before SpecialFunctions.MeasureWidth is applied, and any result above
            ' lastFormat falls back to Automatic.
            formatIndex = SpecialFunctions.MeasureWidth((col Mod (lastFormat + 1)), 1)
            If (formatIndex <= lastFormat) Then
                If (IsNumeric(spec.ColFormat(formatIndex))) Then
                    ' Only integer text that round-trips is used: "3" gives 3, "3.5" becomes CInt
                    ' 4, whose text "4" does not match, and " 3" yields "3", which does not match,
                    ' so both of those fall back to Automatic.
                    If (CStr(CInt(spec.ColFormat(formatIndex))) = spec.ColFormat(formatIndex)) Then
                        formats(col) = CType(CInt(spec.ColFormat(formatIndex)), AutoDecimalFormatSpec)
                    Else
                        formats(col) = AutoDecimalFormatSpec.Automatic
                    End If
                Else
                    formats(col) = AutoDecimalFormatSpec.Automatic
                End If
            Else
                formats(col) = AutoDecimalFormatSpec.Automatic
            End If
        Next

        ' Formats are applied before the layout work, and PrintMatrixReport reads cells only after
        ' this call.
        ApplyColumnFormats(lastRow, lastCol, formats, AutoDecimalFormatSpec.Automatic, False, cells)

        Dim oldUpper As Integer

        If (he.AutoReport.ColumnJustification Is Nothing) Then
            oldUpper = 0
        Else
            oldUpper = he.AutoReport.ColumnJustification.GetUpperBound(0)
        End If

        he.AutoReport.DefaultColumnJustification = justification

        ' Same padding as in PrintStringMatrix, sized from the cells' column upper bound: existing
        ' justifications are kept and new slots get the default.
        ReDim Preserve he.AutoReport.ColumnJustification(lastCol + 1)
        For c1 As Integer = oldUpper + 1 To lastCol + 1
            he.AutoReport.ColumnJustification(c1) = he.AutoReport.DefaultColumnJustification
        Next

        ReDim Preserve he.AutoReport.FixedColumnSpacings(lastCol + 1)

        ' Caps a chunk at 14 data columns before PrintMatrixReport runs its width test.
        spec.MaxColumns = 14

        PrintMatrixReport(spec, cells, he)

        ' PrintMatrixReport has already reset he.AutoReport; this leaves it new on return all the
        ' same.
        he.AutoReport = New AutoReportType()

    End Sub

    ''' <summary>
    ''' With SwitchRC 0, data row r is cells(r + 1, c) and its label is cells(r + 1, 0); one header
    ''' sits at cells(1, c), while several use cells(0, c) to cells(NumHeaders - 1, c). A nonzero
    ''' SwitchRC swaps every index pair, so the matrix is read transposed.
    ''' </summary>
    Private Sub PrintMatrixReport(ByRef spec As MatrixPrintHelpers.MatPrintType, ByRef cells As Object(,), ByRef he As Reporting2.HeType)

        Dim height0, height1, height2 As Integer
        Dim items0(), lines0() As Object
        Dim ruler0 As Reporting2.RulerType
        Dim text0(,) As String
        Dim width0 As Double
        Dim style0 As Integer
        Dim items1(), lines1() As Object
        Dim ruler1 As Reporting2.RulerType
        Dim text1(,) As String
        Dim width1 As Double
        Dim style1 As Integer
        Dim items2(), lines2() As Object
        Dim ruler2 As Reporting2.RulerType
        Dim text2(,) As String
        Dim width2 As Double
        Dim style2 As Integer
        Dim colIndex As Integer
        Dim headerCells(,) As Object
        Dim lastCol, lastRow, firstCol As Integer
        Dim lineCount As Integer
        Dim rowsPerPage As Integer
        Dim numCols, numRows As Integer
        Dim index0, count0, index1, count1, index2, count2 As Integer
        Dim headingLevel As Integer
        Dim rowIndex As Integer
        Dim subTitle As String
        Dim pageNumber As Integer
        Dim bodyCells(,) As Object
        Dim headingStart, headingEnd As Integer
        Dim layoutWidth As Single
        Dim justifications() As MatrixPrintHelpers.Defaults
        Dim headerOffset As Integer
        Dim columnWidths() As Single
        Dim spacings() As Single
        Dim lastColIndex As Integer
        Dim tableRuler As Reporting2.RulerType
        Dim tableExtent As Integer
        Dim availableWidth As Integer
        Dim margin As Double
        Dim boldLabels(,) As String
        Dim tableWidth As Double

        ReDim headerCells(0, 0)

        ReDim bodyCells(0, 0)

        colIndex = 1

        rowIndex = 0

        width0 = 0.0
        ReDim lines0(0), items0(0), text0(0, 0)
        style0 = 0

        ' The footer groups are collected as in PrintStringMatrix and are passed only with the
        ' chunk that completes the matrix.
        CollectFooterLines(True, 0, spec, count0, lines0, index0, height0, items0, text0, ruler0, width0, he, 0.5F, style0)

        width1 = 0.0
        ReDim lines1(0), items1(0), text1(0, 0)
        style1 = 0

        CollectFooterLines(True, 1, spec, count1, lines1, index1, height1, items1, text1, ruler1, width1, he, 0.5F, style1)

        width2 = 0.0
        ReDim lines2(0), items2(0), text2(0, 0)
        style2 = 3
        CollectFooterLines(True, 2, spec, count2, lines2, index2, height2, items2, text2, ruler2, width2, he, 0.5F, style2)
        lineCount = 1 + Math.Abs(spec.SkipBlankLineAfterTitle - 1) + spec.NumHeaders
        lineCount = lineCount + (height2 + height0 + height1)

        ' One more line is reserved for a column-heading row whenever CFlag is nonzero or
        ' ColumnHeading is non-empty, the same condition that adds a header row below.
        If (spec.CFlag <> 0 Or (spec.CFlag = 0 And spec.ColumnHeading <> "")) Then lineCount = lineCount + 1

        ' The title is printed here only when OutputCount is 0, after the title ruler and page
        ' fields are copied from spec.
        If (GlobalSettings.CurrentSheetFormat.OutputCount = 0) Then
            he.TitleRuler = spec.LabelRuler
            he.Ptt = spec.Page
            PrintTitle(he, 1)
        End If

        ' Rows per page allow for spec.RowsPerCell; when the rows do not all fit, two more are
        ' removed, so a result of 30 becomes 29 and then 27 for 100 rows, but stays 29 for 20
        ' rows.
        rowsPerPage = MatrixPrintHelpers.CalcRowsPerPage(1, spec.RowsPerCell, lineCount)
        rowsPerPage = rowsPerPage - 1


        If (rowsPerPage < spec.NumRows) Then rowsPerPage = rowsPerPage - 2

        If (rowsPerPage < 1) Then rowsPerPage = 1

        headingStart = 0
        headingEnd = 0

        headingLevel = 0
        pageNumber = 0

        subTitle = spec.SectionSubTitle

        For firstRow As Integer = 1 To spec.NumRows Step rowsPerPage
            ' Unlike PrintStringMatrix, this checks for a cancel on every band.
            ChartHelpers.PollForCancel()

            lastRow = firstRow + rowsPerPage - 1
            If (lastRow > spec.NumRows) Then lastRow = spec.NumRows

            firstCol = 1

            Do
                lastCol = firstCol + spec.MaxColumns - 1
                Do
                    If (lastCol > spec.NumColumns) Then lastCol = spec.NumColumns

                    numCols = lastCol - firstCol + 1 + 1
                    numRows = lastRow - firstRow + 1
                    ' The extra header row is row 1, and headerOffset shifts the matrix headers
                    ' down so that the heading text or ColHead can be placed there afterwards.
                    ReDim headerCells(spec.NumHeaders + If(spec.CFlag = 0 And spec.ColumnHeading <> "" Or spec.CFlag > 0, 1, 0), numCols)
                    ReDim bodyCells(numRows, numCols)
                    headerOffset = 0
                    If (spec.CFlag = 0 And spec.ColumnHeading <> "") Or spec.CFlag > 0 Then
                        headerOffset = headerOffset + 1
                    End If

                    rowIndex = 0
                    For r1 As Integer = firstRow To lastRow
                        rowIndex = rowIndex + 1
                        If spec.SwitchRC = 0 Then
                            bodyCells(rowIndex, 1) = cells(r1 + 1, 0)
                        Else
                            bodyCells(rowIndex, 1) = cells(0, r1 + 1)
                        End If
                    Next

                    ' With one header, row 0 of the source is skipped and the header comes from
                    ' index 1; with several, headers come from indexes 0 onward.
                    If spec.NumHeaders = 1 Then
                        For h As Integer = 1 To spec.NumHeaders
                            If spec.SwitchRC = 0 Then
                                headerCells(headerOffset + h, 1) = cells(h, 0)
                            Else
                                headerCells(headerOffset + h, 1) = cells(0, h)
                            End If
                        Next
                    Else
                        For h As Integer = 1 To spec.NumHeaders
                            If spec.SwitchRC = 0 Then
                                headerCells(headerOffset + h, 1) = cells(h - 1, 0)
                            Else
                                headerCells(headerOffset + h, 1) = cells(0, h - 1)
                            End If
                        Next
                    End If


                    colIndex = 1
                    For c1 As Integer = firstCol To lastCol
                        colIndex = colIndex + 1
                        If spec.NumHeaders = 1 Then
                            For h As Integer = 1 To spec.NumHeaders
                                If spec.SwitchRC = 0 Then
                                    headerCells(headerOffset + h, colIndex) = cells(h, c1)
                                Else
                                    headerCells(headerOffset + h, colIndex) = cells(c1, h)
                                End If
                            Next
                        Else
                            For h As Integer = 1 To spec.NumHeaders
                                If spec.SwitchRC = 0 Then
                                    headerCells(headerOffset + h, colIndex) = cells(h - 1, c1)
                                Else
                                    headerCells(headerOffset + h, colIndex) = cells(c1, h - 1)
                                End If
                            Next
                        End If
                        rowIndex = 0
                        For r1 As Integer = firstRow To lastRow
                            rowIndex = rowIndex + 1
                            If spec.SwitchRC = 0 Then
                                ' Body values go through FormatValue at precision spec.Dbl; labels
                                ' and headers are copied without formatting.
                                bodyCells(rowIndex, colIndex) = FormatValue(cells(r1 + 1, c1), CType(spec.Dbl, Enums._Precision), "")
                            Else
                                bodyCells(rowIndex, colIndex) = FormatValue(cells(c1, r1 + 1), CType(spec.Dbl, Enums._Precision), "")
                            End If
                        Next
                    Next

                    justifications = New MatrixPrintHelpers.Defaults(spec.MaxColumns + 1) {}
                    justifications(1) = MatrixPrintHelpers.Defaults.Left

                    spacings = New Single(spec.MaxColumns + 1) {}

                    colIndex = 1
                    For c1 As Integer = firstCol To lastCol
                        colIndex = colIndex + 1
                        justifications(colIndex) = he.AutoReport.ColumnJustification(c1)
                        spacings(colIndex) = he.AutoReport.FixedColumnSpacings(c1)
                    Next

                    ' When BoldRowLabels is set, column 1 of each body row gets a string-table
                    ' marker and the array goes to the layout; otherwise Nothing is passed.
                    ReDim boldLabels(0, 0)
                    If spec.BoldRowLabels <> 0 Then
                        ReDim boldLabels(numRows, numCols)
                        For r1 As Integer = 1 To numRows
                            boldLabels(r1, 1) = StringTable.ReadString(529810)
                        Next
                    Else
                        boldLabels = Nothing
                    End If
                    tableWidth = 0.0
                    tableWidth = CalculateTableLayout(numRows, numCols, headerCells, bodyCells, boldLabels, justifications, he.AutoReport.DefaultColumnJustification,
                        he.AutoReport.TableColumnSpacingMultFactor, spacings, False, spec.BoldHeaders <> 0, columnWidths, tableRuler, layoutWidth)
                    lastColIndex = Math.Max(0, numCols - 2)
                    margin = 0.5
                    availableWidth = CInt(ChartHelpers.DaysToMinutes(GetDefaultFontSize() - margin))
                    Select Case (tableRuler.Style(lastColIndex))
                        Case 2
                            tableExtent = CInt(tableRuler.TB(lastColIndex))
                        Case 1
                            tableExtent = CInt(tableRuler.TB(lastColIndex) + columnWidths(numCols - 1))
                    End Select
                    If (tableExtent <= availableWidth OrElse lastCol <= firstCol) Then Exit Do
                    lastCol = lastCol - 1
                Loop While lastCol >= firstCol
                ' The label prefix is added after the width test, so CalculateTableLayout measured
                ' the labels without it.
                If spec.BoldRowLabels <> 0 Then
                    rowIndex = 0
                    For r1 As Integer = firstRow To lastRow
                        rowIndex = rowIndex + 1
                        bodyCells(rowIndex, 1) = StringTable.ReadString(530886) & bodyCells(rowIndex, 1)
                    Next
                End If
                ' headingStart, headingEnd and headingLevel are declared outside the loops and
                ' start at 0, so BuildHeadingText keeps its state from one chunk to the next while
                ' writing through headerCells(1, 2).
                If spec.CFlag = 0 Then
                    If (spec.ColumnHeading <> "") Then
                        BuildHeadingText(headingStart, numCols, headingLevel, headingEnd, headerCells(1, 2), spec)
                    End If
                Else
                    ' When CFlag is nonzero, row 1 of the headers is filled from spec.ColHead
                    ' starting at index 1.
                    For h As Integer = 1 To spec.ColHead.GetUpperBound(0)
                        headerCells(1, h) = spec.ColHead(h)
                    Next
                End If

                pageNumber = pageNumber + 1
                ' The subtitle and chunk numbering follow the same pattern as PrintStringMatrix.
                subTitle = Trim(If(spec.SectionSubTitle = "", StringTable.ReadString(525863), spec.SectionSubTitle))
                subTitle = subTitle & StringTable.ReadString(50523) & pageNumber
                ' The block kinds and footer hand-off match PrintStringMatrix: Default2 for one
                ' chunk, then FirstPart, MiddlePart and LastPart, with footers only on the final
                ' chunk.
                If (firstCol = 1 And firstRow = 1) Then
                    If (lastCol = spec.NumColumns And lastRow = spec.NumRows) Then
                        CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, lines2, style2, lines0, style0, lines1, style1, he, BlockKind.Default2, "")
                    Else
                        CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, he, BlockKind.FirstPart, subTitle)
                    End If
                ElseIf (lastCol = spec.NumColumns And lastRow = spec.NumRows) Then
                    CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, lines2, style2, lines0, style0, lines1, style1, he, BlockKind.LastPart, subTitle)
                Else
                    CreateReportWithBottomInfo(spec.SectionTitle, headerCells, bodyCells, justifications, Nothing, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0, he, BlockKind.MiddlePart, subTitle)
                End If
                firstCol = lastCol + 1
            Loop While lastCol <> spec.NumColumns
        Next

        ' Clears the per-column settings so the next report starts with new ones.
        he.AutoReport = New AutoReportType()

    End Sub

End Module
End Namespace
