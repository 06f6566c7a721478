' Builds a MainState holding one or more derived tables from a single working Block, according to
' the layout choices in a PanelState. The requested total contents set how many tables are made,
' and each table gets one slice of the source. In the DataAndStats path, every column and page
' pair gets its own small table. In every other path, the column, page and row label sets are
' first placed into row, column or sub-row slots, and then cells are copied, either inline or
' through this class's Copy and Fill helpers. The code reads source cells with the first index
' interleaving rows and pages, so row r on page p sits at (r-1)*MaxPage+p, and with the second
' index as the source column.
Option Strict Off
Option Explicit On

Imports Reporting
Imports Reporting.Constants

Namespace ZENDEZO
Partial Public NotInheritable Class DescTables11

    ''' <summary>
    ''' The result is built through the function-name variable, so every With BuildTableForColumns
    ''' block writes straight into the returned MainState; all label, cell and table indices used
    ''' here start at 1.
    ''' </summary>
    Private Function BuildTableForColumns(ByVal WorkingTd As Block, ByVal Options As Constants.PanelState) As MainState

        'This Function is used to create an alternate version (active table) from the original (working table).
        'It can change the header and item locations and replace contents

        With BuildTableForColumns
            ' MaxIndex is the number of output tables. For example, with 4 columns and 3 pages,
            ' Data gives 4 tables, Stats gives 3 and DataAndStats gives 12.
            Select Case Options.TotalContents
                Case Enums._TableContents.NotSet 'Keep as is. Just add header names.
                    .MaxIndex = 1
                Case Enums._TableContents.Data 'Keep Data and Delete Statistics
                    .MaxIndex = WorkingTd.MaxColumn
                Case Enums._TableContents.Stats 'Keep Statistics and delete data set
                    .MaxIndex = WorkingTd.MaxPage
                Case Enums._TableContents.DataAndStats 'Keep Both Data and Stats
                    .MaxIndex = WorkingTd.MaxColumn * WorkingTd.MaxPage
            End Select
            ' Initialize has to run after MaxIndex is known and before anything touches Tables(n),
            ' because every later loop indexes Tables up to that count.
            .Initialize(.MaxIndex)
        End With


        '++++++++++++++++++++++
        'Change Header locations
        '++++++++++================

        Dim TotalRowVariables As Integer
        Dim Row As Integer
        Dim Col As Integer
        Dim FCount As Integer
        Dim RowF As Integer
        Dim ColF As Integer

        ' This path makes one table per source column and page pair, each holding only the row
        ' values for that pair.
        If Options.TotalContents = Enums._TableContents.DataAndStats Then  'In the case of both Data and Statistics keep both
            For ColF = 1 To WorkingTd.MaxColumn
                For RowF = 1 To WorkingTd.MaxPage
                    ' FCount advances with the page fastest, so the table for column c and page p
                    ' lands at index (c-1)*MaxPage+p, which never goes past the MaxColumn*MaxPage
                    ' tables set up above.
                    FCount = FCount + 1
                    With BuildTableForColumns.Tables(FCount)
                        ' UpdateColDesig_VO._Space is placed between the page label and the column
                        ' label to form the title.
                        .Title = WorkingTd.PageLabels(RowF) & UpdateColDesig_VO._Space & WorkingTd.ColumnLabels(ColF)
                        ' With a Row legend, the source rows run down a single column. With a
                        ' Column legend, they run across a single row, and the subtitle moves to
                        ' the footnote. Any other legend location assigns nothing, and the copy
                        ' loop below then writes no cells.
                        Select Case Options.LegendLocation
                            Case Enums._ItemLoc.Row
                                .MaxRow = WorkingTd.MaxRow
                                .Subtitle = WorkingTd.Subtitle
                                .RowLabels = WorkingTd.RowLabels.Clone
                                .MaxColumn = 1
                                .Footnote = ""
                                ' New String(1) {} holds indices 0 and 1, and only index 1 is
                                ' used, to match the 1-based labels elsewhere.
                                .ColumnLabels = New String(1) {}
                                .ColumnLabels(1) = WorkingTd.PageLabels(RowF)
                            Case Enums._ItemLoc.Column
                                .MaxColumn = WorkingTd.MaxRow
                                .Footnote = WorkingTd.Subtitle
                                .ColumnLabels = WorkingTd.RowLabels.Clone
                                .MaxRow = 1
                                .Subtitle = ""
                                .RowLabels = New String(1) {}
                                .RowLabels(1) = WorkingTd.PageLabels(RowF)
                        End Select

                        ' This ReDim must come after the size fields are set, because it reads
                        ' them; index 0 in each dimension is left unused.
                        ReDim .Cells(.MaxRow, .MaxColumn)

                        Row = 0
                        ' Col begins at this table's page and steps by MaxPage for each source
                        ' row. With MaxPage=3 and page 2, it reads source rows 2, 5, 8 and so on
                        ' from column ColF.
                        Col = RowF
                        For TotalRowVariables = 1 To WorkingTd.MaxRow
                            Row = Row + 1
                            Select Case Options.LegendLocation
                                Case Enums._ItemLoc.Row
                                    .Cells(Row, 1) = CType(WorkingTd.Cells(Col, ColF).Clone, TableValue)
                                    Col = Col + WorkingTd.MaxPage
                                Case Enums._ItemLoc.Column
                                    .Cells(1, Row) = CType(WorkingTd.Cells(Col, ColF).Clone, TableValue)
                                    Col = Col + WorkingTd.MaxPage
                            End Select
                        Next
                    End With
                Next
            Next

        Else  'if not DataAndStats Replace Variables
            ' Each table here takes one slice: the whole source for NotSet, source column RowF for
            ' Data, or source page RowF for Stats. The Title select below follows the same choice.
            For RowF = 1 To BuildTableForColumns.MaxIndex
                With BuildTableForColumns.Tables(RowF)
                    Select Case Options.TotalContents
                        Case Enums._TableContents.NotSet
                            .Title = WorkingTd.Title
                        Case Enums._TableContents.Data
                            .Title = WorkingTd.ColumnLabels(RowF)
                        Case Enums._TableContents.Stats
                            .Title = WorkingTd.PageLabels(RowF)
                    End Select

                    'Deal with the Variable row locations
                    'Note if the row/column is now in the same loc as the original row/column copy it
                    '      next if it was reversed copy it a reverse it.
                    Select Case Options.SubtitleLocation
                        ' The three location selects run in a fixed order: column labels, then
                        ' page labels, then row labels. When two of them target the same slot, the
                        ' later one overwrites the earlier, so the row legend wins any clash.
                        Case Enums._ItemLoc.Row
                            .MaxRow = WorkingTd.MaxColumn
                            .Subtitle = WorkingTd.Footnote
                            .RowLabels = WorkingTd.ColumnLabels.Clone
                        Case Enums._ItemLoc.Column
                            .MaxColumn = WorkingTd.MaxColumn
                            .Footnote = WorkingTd.Footnote
                            .ColumnLabels = WorkingTd.ColumnLabels.Clone
                        Case Enums._ItemLoc.SubRow
                            .MaxPage = WorkingTd.MaxColumn
                            .Caption = WorkingTd.Footnote
                            .PageLabels = WorkingTd.ColumnLabels.Clone
                    End Select

                    Select Case Options.TitleLocation
                        Case Enums._ItemLoc.Row
                            .MaxRow = WorkingTd.MaxPage
                            .Subtitle = WorkingTd.Caption
                            .RowLabels = WorkingTd.PageLabels.Clone
                        Case Enums._ItemLoc.Column
                            .MaxColumn = WorkingTd.MaxPage
                            .Footnote = WorkingTd.Caption
                            .ColumnLabels = WorkingTd.PageLabels.Clone
                        Case Enums._ItemLoc.SubRow
                            .MaxPage = WorkingTd.MaxPage
                            .Caption = WorkingTd.Caption
                            .PageLabels = WorkingTd.PageLabels.Clone
                    End Select

                    Select Case Options.LegendLocation
                        Case Enums._ItemLoc.Row
                            .MaxRow = WorkingTd.MaxRow
                            .Subtitle = WorkingTd.Subtitle
                            .RowLabels = WorkingTd.RowLabels.Clone
                        Case Enums._ItemLoc.Column
                            .MaxColumn = WorkingTd.MaxRow
                            .Footnote = WorkingTd.Subtitle
                            .ColumnLabels = WorkingTd.RowLabels.Clone
                        Case Enums._ItemLoc.SubRow
                            .MaxPage = WorkingTd.MaxRow
                            .Caption = WorkingTd.Subtitle
                            .PageLabels = WorkingTd.RowLabels.Clone
                    End Select

                    'Add at least one empty column. Otherwise the computer generates an error.
                    If Options.ColumnHeaderContents = Enums._TableContents.NotSet Then
                        ' This forces a single column even if a select above had set more, and it
                        ' drops the footnote. Its label is the current column label or page label
                        ' of the slice; for other total contents, ColumnLabels(1) is left unset.
                        .MaxColumn = 1
                        .ColumnLabels = New String(1) {}
                        .Footnote = ""
                        Select Case Options.TotalContents
                            Case Enums._TableContents.Data : .ColumnLabels(1) = WorkingTd.ColumnLabels(RowF)
                            Case Enums._TableContents.Stats : .ColumnLabels(1) = WorkingTd.PageLabels(RowF)
                        End Select
                    End If


                    ' The row bound is MaxRow times what SpecialFunctions.MeasureWidth returns for
                    ' MaxPage with 1, and the column bound is MaxColumn. Both are read after all
                    ' the label selects, so whichever sizes won above decide the grid.
                    ReDim .Cells(.MaxRow * SpecialFunctions.MeasureWidth(.MaxPage, 1), .MaxColumn)

                    ' Cell copying is chosen by the total contents, then by the cell contents,
                    ' then by the row header contents. Combinations that no case lists leave the
                    ' freshly dimensioned grid untouched.
                    Select Case Options.TotalContents
                        Case Enums._TableContents.NotSet
                            Select Case Options.CellContents
                                Case Enums._TableContents.Data
                                    Select Case Options.RowHeaderContents
                                        Case Enums._TableContents.Stats
                                            Me.CopyCellsRowOffset(.Cells, WorkingTd)

                                        Case Enums._TableContents.G1
                                            Me.CopyCellsByRowBlocks(.Cells, WorkingTd)
                                    End Select

                                Case Enums._TableContents.Stats
                                    Select Case Options.RowHeaderContents
                                        Case Enums._TableContents.Data
                                            Me.CopyCellsByColumnBlocks(.Cells, WorkingTd)

                                        Case Enums._TableContents.G1
                                            ' Cloning the whole source array replaces the grid
                                            ' from the ReDim above, so this table takes the
                                            ' source's own dimensions.
                                            .Cells = CType(WorkingTd.Cells.Clone, TableValue(,))

                                        Case Enums._TableContents.Stats

                                    End Select

                                Case Enums._TableContents.G1
                                    Select Case Options.RowHeaderContents
                                        Case Enums._TableContents.Data
                                            CopyCellsStridedB(.Cells, WorkingTd)

                                        Case Enums._TableContents.Stats
                                            CopyCellsStridedA(.Cells, WorkingTd)

                                    End Select
                            End Select
                        ' Every copy in this branch reads only source column RowF, walking its
                        ' interleaved rows with Ctr. Each Case declares its own Ctr, CellRow and
                        ' CellCol, which is legal because each Case is its own block scope.
                        Case Enums._TableContents.Data
                            Select Case Options.CellContents
                                Case Enums._TableContents.NotSet
                                    Select Case Options.RowHeaderContents
                                        Case Enums._TableContents.Stats
                                            Dim Ctr As Integer
                                            Dim CellRow As Integer
                                            Dim CellCol As Integer
                                            Ctr = 0
                                            For CellRow = 1 To WorkingTd.MaxRow
                                                For CellCol = 1 To WorkingTd.MaxPage
                                                    Ctr = Ctr + 1
                                                    ' Pages become rows and source rows become columns.
                                                    ' With MaxPage=2, Ctr 1, 2 and 3 land at (1,1),
                                                    ' (2,1) and (1,2).
                                                    .Cells(CellCol, CellRow) = CType(WorkingTd.Cells(Ctr, RowF).Clone, TableValue)
                                                Next
                                            Next
                                        Case Enums._TableContents.G1
                                            Dim Ctr As Integer
                                            Dim CellRow As Integer
                                            Dim CellCol As Integer
                                            Ctr = 0
                                            For CellRow = 1 To WorkingTd.MaxRow
                                                For CellCol = 1 To WorkingTd.MaxPage
                                                    Ctr = Ctr + 1
                                                    ' This is the transpose of the Stats case above: the
                                                    ' source row picks the destination row and the page
                                                    ' picks the column, so Ctr 3 with MaxPage=2 lands at
                                                    ' (2,1).
                                                    .Cells(CellRow, CellCol) = CType(WorkingTd.Cells(Ctr, RowF).Clone, TableValue)
                                                Next
                                            Next

                                    End Select

                                Case Enums._TableContents.Stats
                                    Dim Ctr As Integer
                                    Dim CellRow As Integer
                                    Dim CellCol As Integer
                                    Ctr = 0
                                    For CellRow = 1 To WorkingTd.MaxRow
                                        For CellCol = 1 To WorkingTd.MaxPage
                                            Ctr = Ctr + 1
                                            ' The source column is copied unchanged into
                                            ' destination column 1, keeping the interleaved order;
                                            ' CellRow and CellCol only count iterations.
                                            .Cells(Ctr, 1) = CType(WorkingTd.Cells(Ctr, RowF).Clone, TableValue)
                                        Next
                                    Next

                                Case Enums._TableContents.G1
                                    Dim Ctr As Integer
                                    Dim CellRow As Integer
                                    Dim CellCol As Integer
                                    Dim RowCount As Integer
                                    Ctr = 0
                                    For CellCol = 1 To WorkingTd.MaxRow
                                        ' CellRow starts at the source row and jumps by MaxRow for
                                        ' each page, regrouping the interleaved order into page
                                        ' blocks. With MaxRow=3 and MaxPage=2, Ctr 1 through 6
                                        ' land at rows 1, 4, 2, 5, 3 and 6.
                                        CellRow = CellCol
                                        For RowCount = 1 To WorkingTd.MaxPage
                                            Ctr = Ctr + 1
                                            .Cells(CellRow, 1) = CType(WorkingTd.Cells(Ctr, RowF).Clone, TableValue)
                                            CellRow = CellRow + WorkingTd.MaxRow
                                        Next
                                    Next

                            End Select

                        ' In this branch, each helper gets RowF along with the destination grid
                        ' and the source block, since a table here stands for one source page.
                        Case Enums._TableContents.Stats
                            Select Case Options.CellContents
                                Case Enums._TableContents.NotSet
                                    Select Case Options.RowHeaderContents
                                        Case Enums._TableContents.Data
                                            Me.CopyCellsFromOffsetRow(RowF, .Cells, WorkingTd)
                                        Case Enums._TableContents.G1
                                            Me.CopyCellsFromOffsetColumn(RowF, .Cells, WorkingTd)
                                    End Select
                                Case Enums._TableContents.Data
                                    Me.CopyCellsStepped(RowF, .Cells, WorkingTd)
                                Case Enums._TableContents.G1
                                    Me.FillCellGrid(RowF, .Cells, WorkingTd)

                            End Select


                    End Select

                End With

            Next
        End If

    End Function

End Class
End Namespace
