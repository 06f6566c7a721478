' Lays out crosstab results for export and printing, driven by the signed per-class entries in
' CalcContext.Indices. A zero entry skips a class, a negative one marks it for a printed section,
' and a magnitude of two or more also produces a table. ComputeGrid and WriteSummaryPage both
' begin with the same WriteCellValue pass, which advances the shared MissingCount counter.
' ComputeGrid then copies OutputGrid into the growing ExportGrid. WriteSummaryPage and
' WriteSectionPages reset the print options, call ConfigurePrint and BuildRowLabels, and pass
' OutputGrid to PrintMatrix.
Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder

#Region "Methods"

    Private Sub ComputeGrid()

        ' *** Use this if breaks are entered in IV

        MissingCount = 0

        ' MissingCount rises by one for each negative class within a row and by StepSize after
        ' each row. With two negative classes and StepSize 3, the WriteCellValue batches run at 1
        ' and 2, the count moves to 5, then the next row runs at 6 and 7 and ends at 10.
        For RowCursor = 1 To ColumnsTotal

            For ClassIndex = 1 To LevelsTotal

                If CalcContext.Indices(ClassIndex) < 0 Then

                    MissingCount += 1
                    For RowLevel = 1 To RowsTotal
                        WriteCellValue()
                    Next RowLevel

                End If

            Next ClassIndex

            MissingCount += StepSize
        Next RowCursor

        ' The sheet gets eight extra rows plus one per cell.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + CellsTotal

        '  * Continuing lines (lines without labels)

        MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)

        MissingCount = 0

        ' LabelFirst is reassigned on every negative class. It ends as the first-break string when
        ' exactly one class is negative and as the other string when several are. With no negative
        ' class it keeps its earlier value.
        For ClassIndex = 1 To LevelsTotal

            If CalcContext.Indices(ClassIndex) < 0 Then

                MissingCount += 1

                If MissingCount = 1 Then

                    '  * First break

                    LabelFirst = StringTable.ReadString(50523)

                Else

                    LabelFirst = StringTable.ReadString(193492)

                End If

            End If

        Next ClassIndex

        MatPrintSettings.RowsPerCell = CountNegatives()
        ConfigurePrint()
        ' MaxRow bounds the block loop so that BlockOffset + ColumnCursor + 1 stays within
        ' OutputGrid's rows.
        MaxRow = UBound(OutputGrid, 1) - 1
        MaxColumn = UBound(OutputGrid, 2)

        ' Together with NumBreakVars, BreakOffset sizes the first dimension of ExportGrid.
        BreakOffset = CalcContext.Flag * FactorCount

        '  *** end of divisor section

        For BlockOffset = 1 To MaxRow Step CalcContext.Flag

            ChartHelpers.PollForCancel()

            ' Each BlockOffset step consumes CalcContext.Flag consecutive OutputGrid rows and
            ' packs them into one ExportGrid column. The header is written only on the first of
            ' those rows, and OutputRow then stays at the header's last row.
            For ColumnCursor = 0 To CalcContext.Flag - 1

                If ColumnCursor = 0 Then

                    '  * Reset the raw cell count

                    ExportColumn += 1
                    OutputRow = -1

                    ' Capacity grows to 50 beyond the current column so that ReDim Preserve runs
                    ' only occasionally. Only the second dimension changes.
                    If ExportColumn > ExportCapacity Then

                        ExportCapacity = ExportColumn + 50
                        ReDim Preserve ExportGrid(BreakParams(1).NumBreakVars + BreakOffset + 1, ExportCapacity + 1)

                    End If

                    '  * Transfer the divisor info from vv, hh to the cell
                    '  * array

                    For VarIndex = 1 To BreakParams(1).NumBreakVars
                        OutputRow += 1
                        ExportGrid(OutputRow, ExportColumn + 1) = VariableValues(VarIndex)
                    Next VarIndex

                    ' The block's row label comes from column 0 of its first OutputGrid row.
                    OutputRow += 1
                    ExportGrid(OutputRow, ExportColumn + 1) = OutputGrid(BlockOffset + 1, 0)

                End If

                For CellColumn = 1 To MaxColumn
                    ' Values are interleaved by column. With Flag 2 and one break variable,
                    ' OutputRow is 1 after the header, so column 1 lands in rows 2 and 3 and
                    ' column 2 in rows 4 and 5.
                    ExportGrid(OutputRow + (CellColumn - 1) * CalcContext.Flag + ColumnCursor + 1, ExportColumn + 1) = OutputGrid(BlockOffset + ColumnCursor + 1, CellColumn)
                Next CellColumn

            Next ColumnCursor

        Next BlockOffset

    End Sub
    ''' <summary>
    ''' Prints one summary page after the same WriteCellValue pass that ComputeGrid runs.
    ''' </summary>
    Private Sub WriteSummaryPage()
        ' *  Next approach for underlining with interactive data and ,ss.

        MissingCount = 0

        For RowCursor = 1 To ColumnsTotal

            For ClassIndex = 1 To LevelsTotal

                If CalcContext.Indices(ClassIndex) < 0 Then

                    MissingCount += 1
                    For RowLevel = 1 To RowsTotal
                        WriteCellValue()
                    Next RowLevel

                End If

            Next ClassIndex

            MissingCount += StepSize
        Next RowCursor

        GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + CellsTotal

        '  * Continuing lines (lines without labels)

        MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)
        MatPrintSettings.SectionTitle = StringTable.ReadString(1033666)
        ' ,ss
        MatPrintSettings.RowsPerCell = CountNegatives()

        ConfigurePrint()

        ' These are assigned after ConfigurePrint, so they replace whatever it set for underlining
        ' and bold row labels.
        MatPrintSettings.UnderlineNextToLast = 0
        MatPrintSettings.BoldRowLabels = 0
        MatPrintSettings.SectionTreeTitleAdd = HeaderInfo.Ptt.Line2b

        MatPrintSettings.DoubleSpace = StepSize

        BuildRowLabels()

        MatPrintSettings.SetLabelRuler(MatPrintExtra)

        MatrixPrintHelpers.PrintMatrix(MatPrintSettings, MatPrintExtra, OutputGrid, HeaderInfo)

    End Sub
    ''' <summary>
    ''' Handles each class with a nonzero index in order, producing a printed section, a table or
    ''' both.
    ''' </summary>
    Private Sub WriteSectionPages()
        ' *  Right hand side tables.  Tables between stubs.
        For ClassIndex = 1 To LevelsTotal

            If CalcContext.Indices(ClassIndex) <> 0 Then

                For RowCursor = 1 To CellsTotal
                    ' Here MissingCount simply follows the cell number instead of accumulating
                    ' across classes.
                    MissingCount = RowCursor
                    For RowLevel = 1 To RowsTotal
                        WriteCellValue()
                    Next RowLevel

                Next RowCursor

                ' Only negative classes get a printed page, titled with their CaptionsSecond
                ' caption and followed by a blank line.
                If CalcContext.Indices(ClassIndex) < 0 Then

                    GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + CellsTotal
                    MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)

                    MatPrintSettings.SectionTitle = StringTable.ReadString(1033705) & CaptionsSecond(ClassIndex)
                    MatPrintSettings.SectionTreeTitleAdd = HeaderInfo.Ptt.Line2b
                    ConfigurePrint()
                    MatPrintSettings.RowsPerCell = CountNegatives()
                    MatPrintSettings.UnderlineNextToLast = 0
                    MatPrintSettings.BoldRowLabels = 0

                    BuildRowLabels()

                    MatPrintSettings.DoubleSpace = StepSize
                    MatPrintSettings.SetLabelRuler(MatPrintExtra)

                    MatrixPrintHelpers.PrintMatrix(MatPrintSettings, MatPrintExtra, OutputGrid, HeaderInfo)
                    AutoReportModule.WriteBlankLine(HeaderInfo)

                End If

                ' A magnitude of two or more, of either sign, produces a table with a fresh header
                ' count.
                If Math.Abs(CalcContext.Indices(ClassIndex)) >= 2 Then

                    HeaderRowCount = 0
                    FillOutputTable()
                    WriteFirstSectionLine()

                End If

                ' Anchored is set only when a class is both printed and tabulated.
                If CalcContext.Indices(ClassIndex) < 0 And Math.Abs(CalcContext.Indices(ClassIndex)) >= 2 Then

                    GlobalSettings.CurrentSheetFormat.Anchored = 32000

                End If

            End If

        Next ClassIndex

        ' Cancellation is polled once after all classes, whereas ComputeGrid polls once per block.
        ChartHelpers.PollForCancel()

    End Sub

#End Region

End Class
End Namespace
