' Turns one table block into a two-way grid of values, with row and column names, axis titles and
' a statistic label, and hands that grid to BarChartRenderer to set up the data and open plot
' editors. ResolveTableState chooses what reaches RenderTable. It works on a copy of the panel
' state and, when no totals setting is chosen, moves statistics off the table axes. It then
' renders either every multi-cell table built for the rows or the single totals table. RowTitle,
' ColumnTitle and LabelSuffix are class-level members that RenderTable overwrites. When the
' block's title is empty, StatLabel is written back into it.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class DescTables11

    ''' <summary>
    ''' Pages are folded into the row index of Cells(row, column), and the data is copied into
    ''' 1-based arrays whose index 0 is left unused. The branch taken depends on the block's column,
    ''' page and row extents. NoLim chooses which pair of range flags and which PanelObjects
    ''' settings are passed to the plot editors.
    ''' </summary>
    Private Sub RenderTable(ByRef Tbl As Constants.Block, ByRef Cs As Constants.PanelState, Optional ByVal NoLim As Boolean = False)

        Dim Box As LegendDrawing.BoxPlotInStructure
        Dim LastPageIsGroup As Boolean
        Dim GroupTitle As String

        Dim NumRows As Integer
        Dim NumCols As Integer

        ' These counts start at the block's full extents and drop by one below when that axis ends
        ' in a group entry.
        Dim NumRowsUsed As Integer = Tbl.MaxRow
        Dim NumColsUsed As Integer
        NumColsUsed = Tbl.MaxColumn
        Dim NumPagesUsed As Integer = Tbl.MaxPage

        Dim I As Integer
        Dim J As Integer

        Dim LastColIsGroup As Boolean
        Dim LastRowIsGroup As Boolean

        ' With grouping on and not suppressed, an axis whose contents are G1 or G2 ends in a group
        ' entry. That last row, column or page is left out of the plotted values, and the flags
        ' let the page loops skip it.
        If HasGroupBy = 1 Then
            If IsSuppressed = 0 Then
                If Cs.RowHeaderContents = Enums._TableContents.G1 Or Cs.RowHeaderContents = Enums._TableContents.G2 Then
                    NumRowsUsed = NumRowsUsed - 1
                    LastRowIsGroup = True
                End If

                If Cs.ColumnHeaderContents = Enums._TableContents.G1 Or Cs.ColumnHeaderContents = Enums._TableContents.G2 Then
                    NumColsUsed = NumColsUsed - 1
                    LastColIsGroup = True
                End If

                If Cs.CellContents = Enums._TableContents.G1 Or Cs.CellContents = Enums._TableContents.G2 Then
                    NumPagesUsed = NumPagesUsed - 1
                    LastPageIsGroup = True
                End If
            End If
        End If

        ' Each branch resizes these arrays. Where labels are later assigned straight from the
        ' block, the block's own label array replaces the resized one.
        Dim RowNames(0) As String
        Dim ColNames(0) As String
        Dim Values(0, 0) As Double


        Dim StatLabel As String
        StatLabel = StringTable.ReadString(970753)

        ' GroupTitle is set only when panel option 118 is 1. It prefers Line2b, and otherwise uses
        ' the formatted group factor label when group settings are active and use group values. In
        ' every other case it stays Nothing.
        If PanelObjects(118).V(0) = 1 Then
            If Not HeaderInfo.Ptt.Line2b = "" Then
                GroupTitle = HeaderInfo.Ptt.Line2b
            ElseIf AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Active > 0 And AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupByValuesUsed Then
                GroupTitle = CellClassifier.FormatFactorLabel(AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupIndex,
                                                              AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Bp,
                                                              AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Break,
                                                              AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.BreakValues,
                                                              BreakParams(1).VariableNames, BreakParams(1).ValueLabels, True)
            End If
        End If

        ' These are defaults. LabelSuffix keeps its default in the single-column-without-pages and
        ' single-row branches, because those branches never assign it.
        RowTitle = StringTable.ReadString(970774)
        ColumnTitle = StringTable.ReadString(970789)
        LabelSuffix = StringTable.ReadString(970804)

        ' A single column with pages becomes rows by pages. A single column without pages becomes
        ' one value column. Several columns become either a flattened (row, page) grid, a
        ' transposed single row or a plain grid.
        If Tbl.MaxColumn = 1 Then
            If Tbl.MaxPage > 0 Then
                NumRows = NumRowsUsed
                NumCols = NumPagesUsed
                ReDim RowNames(NumRows)
                ReDim ColNames(NumCols)
                ReDim Values(NumRows, NumCols)

                Dim K As Integer
                K = 0

                Dim L As Integer
                L = 0

                ' Cells are read with pages innermost. K counts every cell, including any skipped
                ' group page, while L counts only plotted columns. For example, with 2 rows,
                ' MaxPage 3 and a group last page, row 1 puts K=1,2 into columns 1,2 and skips
                ' K=3, and row 2 takes K=4,5 and skips 6.
                For I = 1 To NumRows
                    L = 0
                    For J = 1 To Tbl.MaxPage
                        K = K + 1

                        If LastPageIsGroup And J = Tbl.MaxPage Then
                            Continue For
                        End If
                        L = L + 1
                        Values(I, L) = CDbl(Tbl.Cells(K, 1).Value)
                    Next J

                Next I

                RowNames = Tbl.RowLabels
                ColNames = Tbl.PageLabels

                RowTitle = If(Tbl.Title <> "", Tbl.Title, Tbl.ColumnLabels(1))
                ColumnTitle = Tbl.Subtitle
                LabelSuffix = Tbl.Caption

                ' The parts of the statistic label are joined with the separator string 536190.
                ' Stats and DataAndStats include the row title first.
                Select Case Cs.TotalContents

                    Case Enums._TableContents.Stats, Enums._TableContents.DataAndStats
                        StatLabel = RowTitle & StringTable.ReadString(536190) & ColumnTitle & StringTable.ReadString(536190) & LabelSuffix
                    Case Else
                        ' When Cs.Top is positive, the row title is appended, wrapped in two fixed
                        ' strings.
                        StatLabel = ColumnTitle & StringTable.ReadString(536190) & LabelSuffix & (If(Cs.Top > 0, StringTable.ReadString(49839) & RowTitle & StringTable.ReadString(37224), ""))

                End Select

            Else
                ' With several rows and one column, the result is a single value column headed by
                ' string 294819.
                If Tbl.MaxRow > 1 Then


                    NumRows = NumRowsUsed
                    NumCols = 1
                    ReDim RowNames(NumRows)
                    ReDim ColNames(NumCols)
                    ReDim Values(NumRows, NumCols)

                    For I = 1 To NumRows
                        Values(I, 1) = CDbl(Tbl.Cells(I, 1).Value)
                    Next I

                    RowNames = Tbl.RowLabels
                    ColNames(1) = StringTable.ReadString(294819)

                    RowTitle = If(Tbl.Title <> "", Tbl.Title, Tbl.ColumnLabels(1))
                    ColumnTitle = Tbl.Subtitle
                    If Cs.TotalContents = Enums._TableContents.DataAndStats Then
                        StatLabel = Tbl.Title & StringTable.ReadString(536190) & ColumnTitle
                    Else
                        StatLabel = RowTitle & StringTable.ReadString(536190) & ColumnTitle
                    End If
                Else


                    ' A lone cell gives a 1×1 grid, and the loop below runs once.
                    NumRows = 1
                    NumCols = 1
                    ReDim RowNames(NumRows)
                    ReDim ColNames(NumCols)
                    ReDim Values(NumRows, NumCols)
                    For J = 1 To NumRows
                        Values(J, 1) = CDbl(Tbl.Cells(J, 1).Value)
                    Next J

                    ' Without a subtitle, the row name comes from the column labels and the
                    ' footnote becomes the column title.
                    If Tbl.Subtitle = "" Then
                        RowNames = Tbl.ColumnLabels
                        ColumnTitle = Tbl.Footnote
                        RowTitle = If(Tbl.Title <> "", Tbl.Title, Tbl.ColumnLabels(1))
                    Else
                        RowNames = Tbl.RowLabels
                        ColumnTitle = Tbl.Subtitle
                        RowTitle = If(Tbl.Title <> "", Tbl.Title, Tbl.ColumnLabels(1))
                    End If


                    ColNames(1) = StringTable.ReadString(294819)
                    If Cs.TotalContents = Enums._TableContents.DataAndStats Then
                        StatLabel = Tbl.Title & StringTable.ReadString(536190) & ColumnTitle
                    Else
                        StatLabel = RowTitle & StringTable.ReadString(536190) & ColumnTitle
                    End If
                End If

            End If
        Else
            If Tbl.MaxPage > 0 Then
                ' Each (row, page) pair becomes one grid row. With 3 used rows and 2 used pages,
                ' the grid has 6 rows, ordered row 1 page 1, row 1 page 2, row 2 page 1, and so
                ' on.
                NumRows = NumRowsUsed * NumPagesUsed
                NumCols = NumColsUsed
                ReDim RowNames(NumRows)
                ReDim ColNames(NumCols)
                ReDim Values(NumRows, NumCols)


                Dim K As Integer
                K = 0

                Dim L As Integer
                L = 0

                For J = 1 To NumCols

                    ' K and L restart for each column because every column reads the same run of
                    ' cell rows from the top.
                    K = 0
                    L = 0

                    For I = 1 To NumRowsUsed

                        For LCat = 1 To Tbl.MaxPage
                            K = K + 1

                            ' A group page is still counted in K, so later cells stay aligned, but
                            ' it gets no grid row.
                            If LastPageIsGroup And LCat = Tbl.MaxPage Then
                                Continue For
                            End If

                            L = L + 1
                            Values(L, J) = CDbl(Tbl.Cells(K, J).Value)
                        Next LCat
                    Next I

                Next J

                ' Row names follow the same row-then-page order as the values, with each row label
                ' and page label joined by string 1753.
                K = 0
                For I = 1 To NumRowsUsed

                    For LCat = 1 To NumPagesUsed
                        K = K + 1
                        RowNames(K) = Tbl.RowLabels(I) & StringTable.ReadString(1753) & Tbl.PageLabels(LCat)
                    Next LCat
                Next I
                ColNames = Tbl.ColumnLabels

                ColumnTitle = Tbl.Subtitle & StringTable.ReadString(1753) & Tbl.Caption
                LabelSuffix = Tbl.Footnote
                ' With no totals setting, the row title is the generic string 294819 and is left
                ' out of the statistic label.
                If Cs.TotalContents = Enums._TableContents.NotSet Then
                    RowTitle = StringTable.ReadString(294819)
                    StatLabel = ColumnTitle & StringTable.ReadString(536190) & LabelSuffix
                Else
                    RowTitle = Tbl.Title
                    StatLabel = RowTitle & StringTable.ReadString(536190) & ColumnTitle & StringTable.ReadString(536190) & LabelSuffix
                End If

            ElseIf NumRowsUsed = 1 Then

                ' A single used row with several columns is transposed: each column becomes a grid
                ' row, read from Cells(1, I).
                NumRows = NumColsUsed
                NumCols = 1

                ReDim RowNames(NumRows)
                ReDim ColNames(NumCols)
                ReDim Values(NumRows, NumCols)

                For I = 1 To NumRows
                    Values(I, 1) = CDbl(Tbl.Cells(1, I).Value)
                Next I

                RowNames = Tbl.ColumnLabels
                ColNames(1) = StringTable.ReadString(294819)

                ' Without a title, the first row label names the row axis.
                RowTitle = If(Tbl.Title <> "", Tbl.Title, Tbl.RowLabels(1))
                ColumnTitle = Tbl.Footnote
                If Cs.TotalContents = Enums._TableContents.DataAndStats Then
                    StatLabel = Tbl.Title & StringTable.ReadString(536190) & ColumnTitle
                Else
                    StatLabel = RowTitle & StringTable.ReadString(536190) & ColumnTitle
                End If

            Else

                ' A plain grid maps each cell one-to-one to Values(I, J).
                NumRows = NumRowsUsed
                NumCols = NumColsUsed

                ReDim RowNames(NumRows)
                ReDim ColNames(NumCols)
                ReDim Values(NumRows, NumCols)

                For I = 1 To NumRows
                    For J = 1 To NumCols
                        Values(I, J) = CDbl(Tbl.Cells(I, J).Value)
                    Next J
                Next I

                RowNames = Tbl.RowLabels
                ColNames = Tbl.ColumnLabels

                ColumnTitle = Tbl.Subtitle
                LabelSuffix = Tbl.Footnote

                ' Only a non-empty block title is used as the row title and included in the
                ' statistic label.
                If Not Tbl.Title = "" Then
                    RowTitle = Tbl.Title
                    StatLabel = RowTitle & StringTable.ReadString(536190) & ColumnTitle & StringTable.ReadString(536190) & LabelSuffix
                Else
                    RowTitle = StringTable.ReadString(294819)
                    StatLabel = ColumnTitle & StringTable.ReadString(536190) & LabelSuffix
                End If
            End If
        End If

        ' Tbl is passed ByRef, so this fills the caller's block title with the computed label.
        If Tbl.Title = "" Then Tbl.Title = StatLabel

        ' The same Box is then handed to every ShowPlotEditor call below.
        BarChartRenderer.InitTwoWayData(NumRows, NumCols, Values, RowNames, ColNames, ColumnTitle, RowTitle, LabelSuffix, StatLabel, GroupTitle, Box, 0)

        ' NoLim uses the secondary (Count) and quaternary (Mean) ranges with PanelObjects 86/87
        ' and 98/99. Otherwise the primary (Count) and tertiary (Mean) ranges use 84/85 and 96/97.
        ' Each editor is given NumRows × NumCols values.
        If NoLim Then
            If HasSecondaryRange = 1 Then Call BarChartRenderer.ShowPlotEditor(Enums._FormType._Table, BarChartRenderer.PlotKind.Count, NumRows * NumCols, Box, ResultIndex, ResultNames, PanelObjects(86).V(0), PanelObjects(87).V(0), ParentPanel, ShowHidden)
            If HasQuaternaryRange = 1 Then Call BarChartRenderer.ShowPlotEditor(Enums._FormType._Table, BarChartRenderer.PlotKind.Mean, NumRows * NumCols, Box, ResultIndex, ResultNames, PanelObjects(98).V(0), PanelObjects(99).V(0), ParentPanel, ShowHidden)
        Else
            If HasPrimaryRange = 1 Then Call BarChartRenderer.ShowPlotEditor(Enums._FormType._Table, BarChartRenderer.PlotKind.Count, NumRows * NumCols, Box, ResultIndex, ResultNames, PanelObjects(84).V(0), PanelObjects(85).V(0), ParentPanel, ShowHidden)
            If HasTertiaryRange = 1 Then Call BarChartRenderer.ShowPlotEditor(Enums._FormType._Table, BarChartRenderer.PlotKind.Mean, NumRows * NumCols, Box, ResultIndex, ResultNames, PanelObjects(96).V(0), PanelObjects(97).V(0), ParentPanel, ShowHidden)
        End If

    End Sub

    ''' <summary>
    ''' Sets Heading for the caller and renders tables according to the totals setting. All changes
    ''' to the state are made on a clone.
    ''' </summary>
    Private Sub ResolveTableState(ByRef Heading As String, ByRef RowTable As Constants.Block, ByRef TotalTable As Constants.Block, ByRef Cs As Constants.PanelState)

        ' Working on a clone leaves the caller's Cs unchanged even though it is passed ByRef.
        Dim State As Constants.PanelState = CType(Cs.Clone(), Constants.PanelState)
        Dim Tables As Constants.MainState
        Dim N As Integer

        Select Case State.TotalContents
            ' With no totals setting, the heading comes from string 970827, the title moves into
            ' the table, and totals switch to Stats.
            Case Enums._TableContents.NotSet
                Heading = StringTable.ReadString(970827)
                State.TitleLocation = Enums._ItemLoc.Table
                State.TotalContents = Enums._TableContents.Stats

                ' Only the first axis holding Stats is cleared, checked in the order rows, then
                ' columns, then cells.
                If State.RowHeaderContents = Enums._TableContents.Stats Then
                    State.RowHeaderContents = Enums._TableContents.NotSet
                ElseIf State.ColumnHeaderContents = Enums._TableContents.Stats Then
                    State.ColumnHeaderContents = Enums._TableContents.NotSet
                ElseIf State.CellContents = Enums._TableContents.Stats Then
                    State.CellContents = Enums._TableContents.NotSet
                End If

                ' Cell contents move to the row axis when the rows are empty. A SubRow subtitle
                ' becomes Row to follow them, and the cells are cleared.
                If State.RowHeaderContents = Enums._TableContents.NotSet AndAlso State.CellContents <> Enums._TableContents.NotSet Then
                    State.RowHeaderContents = State.CellContents
                    If State.SubtitleLocation = Enums._ItemLoc.SubRow Then
                        State.SubtitleLocation = Enums._ItemLoc.Row
                    End If
                    State.CellContents = Enums._TableContents.NotSet
                End If

                Tables = BuildTableForRows(RowTable, State)

                ' Tables with one row and one column are skipped, so only multi-cell tables are
                ' plotted.
                For N = 1 To Tables.MaxIndex
                    If Tables.Tables(N).MaxRow > 1 Or Tables.Tables(N).MaxColumn > 1 Then
                        RenderTable(Tables.Tables(N), State, False)
                    End If
                Next N

            ' Data renders nothing and leaves Heading as the caller passed it.
            Case Enums._TableContents.Data

            Case Enums._TableContents.Stats
                ' The terminator string 306723 is appended only when the totals title does not
                ' already end with it.
                Heading = StringTable.ReadString(1034673) & TotalTable.Title & (If(Right(TotalTable.Title, 1) <> StringTable.ReadString(306723), StringTable.ReadString(306723), ""))
                RenderTable(TotalTable, State, False)
        End Select

    End Sub
End Class
End Namespace
