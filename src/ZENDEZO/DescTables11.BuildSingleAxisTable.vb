' Rearranges the cells of a report table so that its row, column and page dimensions land on the
' axes the panel options ask for. BuildSingleAxisTable decides how many output tables to make and
' fills in their titles and axis labels from the source Block. It then sizes each output cell grid
' and hands the copying to a helper chosen by the total, cell and row-header options. Every helper
' reads source cells in one layout, where row r on page p sits at grid row (r-1)*MaxPage+p, and
' each writes a different target layout. CopyTableRows regroups several tables into one table per
' page of the first, keeping the same interleaved layout with tables in place of pages.
Imports Reporting
Imports Reporting.Constants

Namespace ZENDEZO

    Partial Public NotInheritable Class DescTables11

        ''' <summary>
        ''' Returns the rearranged table or tables for one source Block. Axes are assigned per
        ''' output table, and a later placement overwrites an earlier one on the same axis. The
        ''' order matters: pages, then rows, then columns, then the NotSet column override.
        ''' </summary>
        Private Function BuildSingleAxisTable(ByVal Tab As Block, ByVal Opt As Constants.PanelState) As MainState

            Dim Result As MainState
            Dim i As Int32

            ' Data or Stats puts everything in one output table. DataAndStats makes one table per
            ' source page, so MaxPage 3 yields Result.Tables(1) to (3).
            Select Case Opt.TotalContents
                Case Enums._TableContents.Data
                    Result.MaxIndex = 1
                Case Enums._TableContents.Stats
                    Result.MaxIndex = 1
                Case Enums._TableContents.DataAndStats
                    Result.MaxIndex = Tab.MaxPage
            End Select

            ' Must run before the loop, which indexes Result.Tables from 1 up to MaxIndex.
            Call Result.Initialize(Result.MaxIndex)

            For i = 1 To Result.MaxIndex

                With Result.Tables(i)

                    Select Case Opt.TotalContents
                        Case Enums._TableContents.Data
                            .Title = Tab.Title
                        Case Enums._TableContents.Stats
                            .Title = Tab.Title
                        Case Enums._TableContents.DataAndStats
                            ' Each per-page title puts page i's label before the shared title,
                            ' joined by a string from the string table.
                            .Title = Tab.PageLabels(i) & StringTable.ReadString(278327) & Tab.Title
                    End Select

                    'Place the pages where the title goes
                    If Opt.TotalContents = Enums._TableContents.Data Then

                        ' Under Data the title location decides which output axis the source pages
                        ' occupy; under Stats the subtitle location does. Labels are cloned so the
                        ' output gets its own arrays rather than Tab's.
                        Select Case Opt.TitleLocation
                            Case Enums._ItemLoc.Row
                                .MaxRow = Tab.MaxPage
                                .Subtitle = Tab.Caption
                                .RowLabels = CType(Tab.PageLabels.Clone, String())
                            Case Enums._ItemLoc.Column
                                .MaxColumn = Tab.MaxPage
                                .Footnote = Tab.Caption
                                .ColumnLabels = CType(Tab.PageLabels.Clone, String())
                            Case Enums._ItemLoc.SubRow
                                .MaxPage = Tab.MaxPage
                                .Caption = Tab.Caption
                                .PageLabels = CType(Tab.PageLabels.Clone, String())
                        End Select

                    ElseIf Opt.TotalContents = Enums._TableContents.Stats Then

                        Select Case Opt.SubtitleLocation
                            Case Enums._ItemLoc.Row
                                .MaxRow = Tab.MaxPage
                                .Subtitle = Tab.Caption
                                .RowLabels = CType(Tab.PageLabels.Clone, String())
                            Case Enums._ItemLoc.Column
                                .MaxColumn = Tab.MaxPage
                                .Footnote = Tab.Caption
                                .ColumnLabels = CType(Tab.PageLabels.Clone, String())
                            Case Enums._ItemLoc.SubRow
                                .MaxPage = Tab.MaxPage
                                .Caption = Tab.Caption
                                .PageLabels = CType(Tab.PageLabels.Clone, String())
                        End Select

                    End If

                    'Place the rows
                    Select Case Opt.LegendLocation
                        ' Source rows go to the axis named by LegendLocation. If that is the axis
                        ' the pages took above, its count, heading and labels are replaced.
                        Case Enums._ItemLoc.Row
                            .MaxRow = Tab.MaxRow
                            .Subtitle = Tab.Subtitle
                            .RowLabels = CType(Tab.RowLabels.Clone, String())
                        Case Enums._ItemLoc.Column
                            .MaxColumn = Tab.MaxRow
                            .Footnote = Tab.Subtitle
                            .ColumnLabels = CType(Tab.RowLabels.Clone, String())
                        Case Enums._ItemLoc.SubRow
                            .MaxPage = Tab.MaxRow
                            .Caption = Tab.Subtitle
                            .PageLabels = CType(Tab.RowLabels.Clone, String())
                    End Select

                    'Place the columns
                    Select Case Opt.FooterLocation
                        ' Source columns follow FooterLocation and likewise overwrite any axis
                        ' already set in this pass.
                        Case Enums._ItemLoc.Row
                            .MaxRow = Tab.MaxColumn
                            .Subtitle = Tab.Footnote
                            .RowLabels = CType(Tab.ColumnLabels.Clone, String())
                        Case Enums._ItemLoc.Column
                            .MaxColumn = Tab.MaxColumn
                            .Footnote = Tab.Footnote
                            .ColumnLabels = CType(Tab.ColumnLabels.Clone, String())
                        Case Enums._ItemLoc.SubRow
                            .MaxPage = Tab.MaxColumn
                            .Caption = Tab.Footnote
                            .PageLabels = CType(Tab.ColumnLabels.Clone, String())
                    End Select

                    ' With no column header contents, the column axis collapses to one column
                    ' labelled with page i's label. ReDim gives indices 0 and 1, and only index 1
                    ' is used, matching the 1-based labels elsewhere.
                    If Opt.ColumnHeaderContents = Enums._TableContents.NotSet Then
                        .MaxColumn = 1
                        .Footnote = ""
                        ReDim .ColumnLabels(1)
                        .ColumnLabels(1) = Tab.PageLabels(i)
                    End If

                    ' Rows cover MaxRow times the width MeasureWidth returns for MaxPage, and
                    ' columns cover MaxColumn. The helpers below write into this grid, except the
                    ' G1 branch, which replaces it outright.
                    ReDim .Cells(.MaxRow * SpecialFunctions.MeasureWidth(.MaxPage, 1), .MaxColumn)

                    'Now copy the cell values
                    Select Case Opt.TotalContents

                        ' In the single-table case, the pairing of CellContents with
                        ' RowHeaderContents picks which source axes become output rows and
                        ' columns.
                        Case Enums._TableContents.Data, Enums._TableContents.Stats

                            Select Case Opt.CellContents
                                Case Enums._TableContents.Data, Enums._TableContents.Stats
                                    Select Case Opt.RowHeaderContents
                                        Case Enums._TableContents.G1
                                            ' The source layout is kept, so the grid becomes a
                                            ' shallow array copy of Tab.Cells that shares its
                                            ' TableValue objects.
                                            .Cells = CType(Tab.Cells.Clone, TableValue(,))
                                        Case Enums._TableContents.G2
                                            Call CopyCellsByColumnBlocks(.Cells, Tab)
                                    End Select
                                Case Enums._TableContents.G1
                                    Select Case Opt.RowHeaderContents
                                        Case Enums._TableContents.Data, Enums._TableContents.Stats
                                            Call CopyCellsStridedA(.Cells, Tab)
                                        Case Enums._TableContents.G2
                                            Call CopyCellsStridedB(.Cells, Tab)
                                    End Select
                                Case Enums._TableContents.G2
                                    Select Case Opt.RowHeaderContents
                                        Case Enums._TableContents.Data, Enums._TableContents.Stats
                                            Call CopyCellsRowOffset(.Cells, Tab)
                                        Case Enums._TableContents.G1
                                            Call CopyCellsByRowBlocks(.Cells, Tab)
                                    End Select
                            End Select

                        Case Enums._TableContents.DataAndStats

                            ' In the per-page case, i is passed as the offset, so the offset
                            ' helpers read only page i's rows of the source.
                            Select Case Opt.CellContents
                                Case Enums._TableContents.NotSet
                                    Select Case Opt.RowHeaderContents
                                        Case Enums._TableContents.G1
                                            Call CopyCellsFromOffsetColumn(i, .Cells, Tab)
                                        Case Enums._TableContents.G2
                                            Call CopyCellsFromOffsetRow(i, .Cells, Tab)
                                    End Select
                                Case Enums._TableContents.G1
                                    Call FillCellGrid(i, .Cells, Tab)
                                Case Enums._TableContents.G2
                                    Call CopyCellsStepped(i, .Cells, Tab)
                            End Select

                    End Select

                End With

            Next

            Return Result

        End Function

        ''' <summary>
        ''' Builds one new table per page of the first input table, with the page axis reused to
        ''' index the input tables. Output row (r-1)*NumTabs+T holds input T's row r of that page.
        ''' </summary>
        Private Sub CopyTableRows(ByVal NumTabs As Int32, ByVal InTab() As Block, ByRef OutCount As Int32, ByRef OutTab() As Block)

            Dim N As Int32
            Dim NewTab(0) As Block
            Dim Page As Int32
            Dim SrcRow As Int32
            Dim DestRow As Int32
            Dim Lab As Int32
            Dim T As Int32
            Dim Row As Int32
            Dim Col As Int32

            If NumTabs >= 1 Then

                ' The output count follows the first table's page count. Every other table is read
                ' at the same page numbers, so each needs at least N pages.
                N = InTab(1).MaxPage

                ReDim NewTab(N)

                For Page = 1 To N

                    ' The clone carries over the first table's rows, columns and their labels; the
                    ' page fields are then redefined to name the input tables.
                    NewTab(Page) = CType(InTab(1).Clone, Block)

                    With NewTab(Page)

                        .Title = InTab(1).PageLabels(Page)
                        .MaxPage = NumTabs
                        .Caption = StringTable.ReadString(294197)

                        ReDim .PageLabels(NumTabs)

                        For Lab = 1 To NumTabs
                            .PageLabels(Lab) = InTab(Lab).Title
                        Next

                        ' ReDim discards the cloned cells. The grid holds MaxRow rows for each of
                        ' the NumTabs tables, interleaved, so input tables must not exceed the
                        ' first table's rows or columns.
                        ReDim .Cells(.MaxRow * .MaxPage, .MaxColumn)

                        'Interleave the rows of each table
                        For T = 1 To NumTabs

                            ' Example: NumTabs 2, table 1 with MaxPage 4, Page 2. Row 3 is read
                            ' from SrcRow 2+2*4=10 and written to DestRow 1+2*2=5.
                            SrcRow = Page
                            DestRow = T

                            For Row = 1 To InTab(T).MaxRow

                                For Col = 1 To InTab(T).MaxColumn
                                    .Cells(DestRow, Col) = CType(InTab(T).Cells(SrcRow, Col).Clone, TableValue)
                                Next

                                SrcRow += InTab(T).MaxPage
                                DestRow += NumTabs

                            Next
                        Next

                    End With

                Next

                ' OutCount and OutTab are set only when at least one table is given; otherwise the
                ' caller's values are left as they were.
                OutCount = N
                OutTab = NewTab

            End If

        End Sub

        ''' <summary>
        ''' Turns source rows into output columns and stacks source columns as blocks of MaxPage
        ''' output rows. Cell (row r, page p, column c) lands at row (c-1)*MaxPage+p, column r. With
        ''' MaxPage 2, column 3 page 1 goes to row 5.
        ''' </summary>
        Private Sub CopyCellsByColumnBlocks(ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim RowSpot As Int32
            Dim LastSpot As Int32 = 0
            Dim Col As Int32
            Dim Row As Int32
            Dim Page As Int32

            For Col = 1 To Tab.MaxColumn

                Spot = 0

                For Row = 1 To Tab.MaxRow

                    ' RowSpot restarts at the block start for every source row, so all rows share
                    ' the same MaxPage output rows. LastSpot advances one block per column.
                    RowSpot = LastSpot

                    For Page = 1 To Tab.MaxPage
                        Spot += 1
                        RowSpot += 1
                        Cells(RowSpot, Row) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                    Next
                Next

                LastSpot = RowSpot

            Next

        End Sub

        ''' <summary>
        ''' Makes each source (row, column) pair one output row, (r-1)*MaxColumn+c, with pages
        ''' across the columns. DestRow starts at its default of zero and keeps counting through all
        ''' rows. With MaxColumn 3, row 2 column 1 becomes row 4.
        ''' </summary>
        Private Sub CopyCellsByRowBlocks(ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim LastSpot As Int32 = 0
            Dim DestRow As Int32
            Dim Row As Int32
            Dim Col As Int32
            Dim Page As Int32

            For Row = 1 To Tab.MaxRow

                For Col = 1 To Tab.MaxColumn

                    ' Spot restarts at the row's first interleaved position for each column, so
                    ' every column reads the same MaxPage source rows. LastSpot moves on one page
                    ' block per row.
                    Spot = LastSpot
                    DestRow += 1

                    For Page = 1 To Tab.MaxPage
                        Spot += 1
                        Cells(DestRow, Page) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                    Next
                Next

                LastSpot = Spot

            Next

        End Sub

        ''' <summary>
        ''' Regroups the interleaved rows into page blocks and leaves columns unchanged: row r of
        ''' page p goes to output row (p-1)*MaxRow+r. With MaxPage 3 and MaxRow 4, row 2 of page 3
        ''' is read from row 6 and written to row 10.
        ''' </summary>
        Private Sub CopyCellsStridedA(ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim DestRow As Int32
            Dim Col As Int32
            Dim Page As Int32
            Dim Row As Int32

            For Col = 1 To Tab.MaxColumn

                DestRow = 0

                For Page = 1 To Tab.MaxPage

                    Spot = Page

                    For Row = 1 To Tab.MaxRow
                        DestRow += 1
                        Cells(DestRow, Col) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                        Spot += Tab.MaxPage
                    Next
                Next
            Next

        End Sub

        ''' <summary>
        ''' Puts pages across output columns and stacks source columns as blocks of MaxRow output
        ''' rows: (r, p, c) goes to row (c-1)*MaxRow+r, column p. With MaxRow 4, row 1 of column 2
        ''' lands in row 5.
        ''' </summary>
        Private Sub CopyCellsStridedB(ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim DestRow As Int32
            Dim Page As Int32
            Dim Col As Int32
            Dim Row As Int32

            For Page = 1 To Tab.MaxPage

                ' DestRow resets per page because each page fills its own output column from the
                ' top.
                DestRow = 0

                For Col = 1 To Tab.MaxColumn

                    Spot = Page

                    For Row = 1 To Tab.MaxRow
                        DestRow += 1
                        Cells(DestRow, Page) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                        Spot += Tab.MaxPage
                    Next
                Next
            Next

        End Sub

        ''' <summary>
        ''' Sends source rows across output columns and stacks pages as blocks of MaxColumn output
        ''' rows: (r, p, c) goes to row (p-1)*MaxColumn+c, column r. Spot starts at zero and is
        ''' never reset, because walking rows then pages visits the interleaved source rows in
        ''' order.
        ''' </summary>
        Private Sub CopyCellsRowOffset(ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim DestRow As Int32
            Dim LastSpot As Int32 = 0
            Dim Row As Int32
            Dim Page As Int32
            Dim Col As Int32

            For Row = 1 To Tab.MaxRow

                For Page = 1 To Tab.MaxPage

                    DestRow = LastSpot
                    Spot += 1

                    For Col = 1 To Tab.MaxColumn
                        DestRow += 1
                        Cells(DestRow, Row) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                    Next

                    LastSpot = DestRow

                Next

                ' Resetting LastSpot makes each source row start its output column at the top.
                LastSpot = 0

            Next

        End Sub

        ''' <summary>
        ''' Copies only page Offset, transposed: source row r, column c goes to output (c, r).
        ''' Offset must lie in 1 to MaxPage for the stride to stay on that page.
        ''' </summary>
        Private Sub CopyCellsFromOffsetRow(ByVal Offset As Int32, ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim DestCol As Int32
            Dim Col As Int32
            Dim Row As Int32

            For Col = 1 To Tab.MaxColumn

                Spot = Offset
                DestCol = 0

                For Row = 1 To Tab.MaxRow
                    DestCol += 1
                    Cells(Col, DestCol) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                    Spot += Tab.MaxPage
                Next
            Next

        End Sub

        ''' <summary>
        ''' Copies only page Offset and keeps its orientation, row r column c to (r, c). With
        ''' MaxPage 3 and Offset 2, source rows 2, 5 and 8 are read.
        ''' </summary>
        Private Sub CopyCellsFromOffsetColumn(ByVal Offset As Int32, ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim DestRow As Int32
            Dim Col As Int32
            Dim Row As Int32

            For Col = 1 To Tab.MaxColumn

                Spot = Offset
                DestRow = 0

                For Row = 1 To Tab.MaxRow
                    DestRow += 1
                    Cells(DestRow, Col) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                    Spot += Tab.MaxPage
                Next
            Next

        End Sub

        ''' <summary>
        ''' Flattens page Offset into output column 1, row by row: (r, c) goes to row
        ''' (r-1)*MaxColumn+c. With MaxColumn 3, row 2 column 1 becomes row 4.
        ''' </summary>
        Private Sub CopyCellsStepped(ByVal Offset As Int32, ByRef Cells(,) As TableValue, ByRef Tab As Block)

            Dim Spot As Int32
            Dim DestRow As Int32 = 0
            Dim Col As Int32
            Dim Row As Int32

            For Col = 1 To Tab.MaxColumn

                Spot = Offset
                DestRow = Col

                For Row = 1 To Tab.MaxRow
                    Cells(DestRow, 1) = CType(Tab.Cells(Spot, Col).Clone, TableValue)
                    DestRow += Tab.MaxColumn
                    Spot += Tab.MaxPage
                Next
            Next

        End Sub

    End Class

End Namespace
