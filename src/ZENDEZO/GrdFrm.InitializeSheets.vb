' Sets up the form's spreadsheet grids and sizes their row headers. InitializeSheets configures
' four sheet views (Sheet, PreviewSheet, GetSheetView2, GetSheetView) with their counts, labels,
' fonts, renderers and cell types, and then calls SetRowHeaderWidths. Header widths come from
' measuring label text with the form's Graphics: FindRowLabelWidth measures the two row-index
' strings, and FindRowHeaderWidth widens that to the widest row label on screen.
' OnColumnWidthChanging handles resizes from three Spread controls and stores the current widths
' of the affected columns in _secondaryPosition or _anchorPosition, depending on which sheet
' raised the event.
Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a CellLocation snapshot of every resized column block from the event, with the new
    ''' width in Index and the block count in Count.
    ''' </summary>
    Private Sub OnColumnWidthChanging(sender As Object, e As ColumnWidthChangingEventArgs) Handles PreviewSpread.ColumnWidthChanging, Spread.ColumnWidthChanging, SpreadSheet.ColumnWidthChanging
        Dim g As Integer
        Dim info As Reporting.Values.CellLocation
        info.Index = e.Width
        info.Count = e.ColumnList.Count
        ' VB array bounds are inclusive, so this allocates Count+1 blocks; the loop fills elements
        ' 1 to Count and leaves element 0 at its default.
        info.Ranges = New Reporting.Values.PositionBlock(info.Count) {}
        Dim ext As ColumnWidthChangeExtents
        Dim m, n As Integer
        For m = 1 To info.Count
            ext = CType(e.ColumnList(m - 1), ColumnWidthChangeExtents)
            ' StartRow receives the block's first column index and StartColumn receives its last.
            ' Readers of _anchorPosition and _secondaryPosition must use the fields this way.
            info.Ranges(m).StartRow = ext.FirstColumn
            info.Ranges(m).StartColumn = ext.LastColumn
            ' One slot per column in the block. For example, columns 3 to 5 give New Integer(2),
            ' which is three slots for the widths of columns 3, 4 and 5 at positions 0, 1 and 2.
            info.Ranges(m).Rows = New Integer(ext.LastColumn - ext.FirstColumn) {}
            g = 0
            For n = ext.FirstColumn To ext.LastColumn
                ' Reads the width as the sheet holds it when the handler runs, truncated to
                ' Integer by CInt rounding, not e.Width.
                info.Ranges(m).Rows(g) = CInt(e.View.GetSheetView().Columns(n).Width)
                g = g + 1
            Next
        Next
        ' Sheets are matched by SheetName. A change on any sheet whose name differs from
        ' GetSheetView2's, including Sheet and PreviewSheet, overwrites _anchorPosition.
        If e.View.GetSheetView().SheetName = GetSheetView2().SheetName Then
            _secondaryPosition = info
        Else
            _anchorPosition = info
        End If
    End Sub

    ''' <summary>
    ''' Returns the wider of the two row-index strings as measured text plus 8 units of padding. The
    ''' last index is measured in PreviewSpread's font and the first in Spread's font.
    ''' </summary>
    Public Function FindRowLabelWidth() As Single
        Dim firstLabel As String
        Dim gr As System.Drawing.Graphics = Nothing
        Dim lastLabel As String = CStr(GlobalSettings.LastRowIndex)
        firstLabel = CStr(GlobalSettings.FirstRowIndex)
        Dim result, lastWidth, firstWidth As Single
        Try
            gr = Me.CreateGraphics()
            lastWidth = gr.MeasureString(lastLabel, PreviewSpread.Font).Width + 8.0F
            firstWidth = gr.MeasureString(firstLabel, Spread.Font).Width + 8.0F
            result = SpecialFunctions.Max(lastWidth, firstWidth)
        Catch ex As Exception
            ' Fallback used when measuring fails: 25 plus 7 per character of the last index. For
            ' example, "1000" gives 25 + 7 * 4 = 53.
            result = 25.0F + 7.0F * Len(lastLabel)
        End Try
        gr.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Starts from the row-index width and grows it to fit the longest row label among the shown
    ''' sections, so the result is never narrower than FindRowLabelWidth when measuring succeeds.
    ''' </summary>
    Public Function FindRowHeaderWidth() As Single
        Dim gr As System.Drawing.Graphics
        Dim labelWidth As Single
        Dim maxWidth As Single
        Dim i, j As Integer
        Try
            gr = Me.CreateGraphics()
            maxWidth = FindRowLabelWidth()
            ' PreviewSheet labels count only when VarInfoShowingFlag is set and SplitMode is
            ' Disabled. No other SplitMode value widens the result.
            If VarInfoShowingFlag Then
                Select Case SplitMode
                    Case AppEnums.DataStore.Disabled
                        With PreviewSheet
                            For i = 0 To .RowCount - 1
                                labelWidth = gr.MeasureString(.GetRowLabel(i, 0), Spread.Font).Width + 8.0F
                                maxWidth = SpecialFunctions.Max(labelWidth, maxWidth)
                            Next
                        End With
                End Select
            End If
            If DescStatShowingFlag Then
                With GetSheetView()
                    For j = 0 To .RowCount - 1
                        ' Hidden rows are skipped, so their labels cannot widen the header.
                        If .Rows(j).Visible Then
                            labelWidth = gr.MeasureString(.GetRowLabel(j, 0), Spread.Font).Width + 8.0F
                            maxWidth = SpecialFunctions.Max(labelWidth, maxWidth)
                        End If
                    Next
                End With
            End If
        Catch ex As Exception
            ' On failure with the preview section shown, the method keeps PreviewSheet's current
            ' header width. Otherwise it returns whatever maxWidth held when the exception
            ' occurred, which is zero if FindRowLabelWidth itself threw.
            If VarInfoShowingFlag Then
                maxWidth = PreviewSheet.RowHeader.Columns(0).Width
            End If
        End Try
        Return maxWidth
    End Function

    ''' <summary>
    ''' Gives Sheet, PreviewSheet and GetSheetView one shared header width. GetSheetView2 gets only
    ''' the row-index width, because its rows carry index labels and not the descriptive labels
    ''' measured above.
    ''' </summary>
    Public Sub SetRowHeaderWidths()
        Dim headerWidth As Single = FindRowHeaderWidth()
        Sheet.RowHeader.Columns(0).Width = headerWidth
        PreviewSheet.RowHeader.Columns(0).Width = headerWidth
        GetSheetView().RowHeader.Columns(0).Width = headerWidth
        GetSheetView2().RowHeader.Columns(0).Width = FindRowLabelWidth()
    End Sub

    ''' <summary>
    ''' Sheets are configured in a fixed order. SetRowHeaderWidths runs last because it measures row
    ''' labels that this method and LoadRowLabels put in place.
    ''' </summary>
    Private Sub InitializeSheets()
        Dim columnCellType As Reporting.Values.FormattedCellType
        Dim col As Integer
        With Sheet
            .SheetName = StringTable.ReadString(201744)
            ' Row and column counts come straight from GlobalSettings: LastRowIndex sets the row
            ' count and FirstRowIndex sets the column count.
            .RowCount = GlobalSettings.LastRowIndex
            .ColumnCount = GlobalSettings.FirstRowIndex
            .Columns.Default.Width = ImageFactory.GetWidth(_columnWidth)
            .Rows.Default.Height = ImageFactory.[Get](ColumnStride)
            ' The header row height is derived from ColumnStride plus _headerHeightStep, while
            ' body rows use ColumnStride alone.
            .ColumnHeader.Rows(0).Height = ImageFactory.[Get](ColumnStride + _headerHeightStep)
            .ColumnHeader.Rows(0).Font = New System.Drawing.Font(PreviewSpread.Font, System.Drawing.FontStyle.Bold)
            .DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .ColumnHeader.DefaultStyle.Renderer = ECRHR2
            .RowHeader.DefaultStyle.Renderer = ECRHR2
            .ColumnHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
            .DefaultStyle.Font = PreviewSpread.Font
            .DefaultStyle.ForeColor = System.Drawing.Color.Black
            .AutoCalculation = False
            .AutoUpdateNotes = False
            .DefaultStyle.CellType = FormattedCell
            .DefaultStyle.Editor = TextEditor
            ' Each column gets its own FormattedCellType instance built from the same format
            ' string and the column's 1-based number. The editor is set again per column because a
            ' column-level setting takes precedence over DefaultStyle.
            For col = 0 To GlobalSettings.FirstRowIndex - 1
                columnCellType = New Reporting.Values.FormattedCellType(StringTable.ReadString(24607), col + 1)
                .Columns(col).CellType = columnCellType
                .Columns(col).Editor = TextEditor
            Next
            .DefaultStyle.CellPadding.Top = ImageFactory.[Get](_cellPaddingTop)
            .ColumnHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Center
            .RowHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .SheetCorner.Columns(0).Resizable = False
            .SheetCorner.Rows(0).Resizable = False
        End With
        ProcDataHelpers.ApplyDefaultPrintSettings(PrintSettings)
        With PreviewSheet
            ' These eleven row labels use the same string IDs, in the same order, as the first
            ' eleven column labels of GetSheetView2. Add or reorder entries in both places
            ' together.
            .RowCount = 11
            .ColumnCount = GlobalSettings.FirstRowIndex
            .SetRowLabel(0, 0, StringTable.ReadString(397575))
            .SetRowLabel(1, 0, StringTable.ReadString(142730))
            .SetRowLabel(2, 0, StringTable.ReadString(374982))
            .SetRowLabel(3, 0, StringTable.ReadString(103058))
            .SetRowLabel(4, 0, StringTable.ReadString(423415))
            .SetRowLabel(5, 0, StringTable.ReadString(423440))
            .SetRowLabel(6, 0, StringTable.ReadString(414531))
            .SetRowLabel(7, 0, StringTable.ReadString(54920))
            .SetRowLabel(8, 0, StringTable.ReadString(202875))
            .SetRowLabel(9, 0, StringTable.ReadString(283687))
            .SetRowLabel(10, 0, StringTable.ReadString(423463))
            .DefaultStyle.BackColor = System.Drawing.Color.FromArgb(255, 255, 229)
            .Columns.Default.Width = ImageFactory.GetWidth(_columnWidth)
            .Rows.Default.Height = ImageFactory.[Get](ColumnStride)
            .SetRowHeight(0, ImageFactory.[Get](ColumnStride))
            .Rows.Default.Resizable = False
            .RowHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
            .DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
            .DefaultStyle.Font = PreviewSpread.Font
            .DefaultStyle.ForeColor = System.Drawing.Color.Black
            .AutoCalculation = False
            .AutoUpdateNotes = False
            .DefaultStyle.CellType = LabelCells
            .ColumnHeader.DefaultStyle.Renderer = ECRHR2
            .RowHeader.DefaultStyle.Renderer = ECRHR2
            .ColumnHeader.Rows(0).Font = New System.Drawing.Font(PreviewSpread.Font, System.Drawing.FontStyle.Bold)
            .ColumnHeader.Rows(0).Height = ImageFactory.[Get](ColumnStride + _headerHeightStep)
            .ColumnHeader.AutoText = HeaderAutoText.Numbers
            .DefaultStyle.CellPadding.Top = ImageFactory.[Get](_cellPaddingTop)
            .ColumnHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Center
            .ColumnHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Center
            .RowHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .SheetCorner.Columns(0).Resizable = False
            .SheetCorner.Rows(0).Resizable = False
        End With
        With GetSheetView2()
            .RowCount = GlobalSettings.FirstRowIndex
            ' There are twelve columns, one more than PreviewSheet has rows. The extra last column
            ' uses its own label and a width of 50.
            .ColumnCount = 12
            .SetColumnLabel(0, 0, StringTable.ReadString(397575))
            .SetColumnWidth(0, ImageFactory.GetWidth(80))
            .SetColumnLabel(0, 1, StringTable.ReadString(142730))
            .SetColumnWidth(1, ImageFactory.GetWidth(80))
            .SetColumnLabel(0, 2, StringTable.ReadString(374982))
            .SetColumnWidth(2, ImageFactory.GetWidth(90))
            .SetColumnLabel(0, 3, StringTable.ReadString(103058))
            .SetColumnWidth(3, ImageFactory.GetWidth(80))
            .SetColumnLabel(0, 4, StringTable.ReadString(423415))
            .SetColumnWidth(4, ImageFactory.GetWidth(160))
            .SetColumnLabel(0, 5, StringTable.ReadString(423440))
            .SetColumnWidth(5, ImageFactory.GetWidth(160))
            .SetColumnLabel(0, 6, StringTable.ReadString(414531))
            .SetColumnWidth(6, ImageFactory.GetWidth(160))
            .SetColumnLabel(0, 7, StringTable.ReadString(54920))
            .SetColumnWidth(7, ImageFactory.GetWidth(160))
            .SetColumnLabel(0, 8, StringTable.ReadString(202875))
            .SetColumnWidth(8, ImageFactory.GetWidth(130))
            .SetColumnLabel(0, 9, StringTable.ReadString(283687))
            .SetColumnWidth(9, ImageFactory.GetWidth(160))
            .SetColumnLabel(0, 10, StringTable.ReadString(423463))
            .SetColumnWidth(10, ImageFactory.GetWidth(140))
            .SetColumnLabel(0, 11, StringTable.ReadString(423494))
            .SetColumnWidth(11, ImageFactory.GetWidth(50))
            ConfigureGoToColumnButton(1.0)
            .DefaultStyle.BackColor = System.Drawing.Color.FromArgb(255, 255, 229)
            .Columns.Default.Width = ImageFactory.GetWidth(_columnWidth)
            .Rows.Default.Height = ImageFactory.[Get](ColumnStride)
            ' This width is set again to the same FindRowLabelWidth value by the
            ' SetRowHeaderWidths call at the end.
            .RowHeader.Columns(0).Width = FindRowLabelWidth()
            .Rows.Default.Resizable = False
            .RowHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Center
            .DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
            .DefaultStyle.Font = PreviewSpread.Font
            .DefaultStyle.ForeColor = System.Drawing.Color.Black
            .AutoCalculation = False
            .AutoUpdateNotes = False
            .DefaultStyle.CellType = LabelCells
            .ColumnHeader.DefaultStyle.Renderer = ECRHR2
            .RowHeader.DefaultStyle.Renderer = ECRHR2
            .ColumnHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
            .ColumnHeader.Rows(0).Font = New System.Drawing.Font(PreviewSpread.Font, System.Drawing.FontStyle.Bold)
            .ColumnHeader.Rows(0).Height = ImageFactory.[Get](ColumnStride + _headerHeightStep)
            .ColumnHeader.AutoText = HeaderAutoText.Numbers
            .DefaultStyle.CellPadding.Top = ImageFactory.[Get](_cellPaddingTop)
            .SheetCorner.Columns(0).Resizable = False
            .SheetCorner.Rows(0).Resizable = False
            .RowHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .ColumnHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Center
        End With
        ConfigureHeaderCells()
        With GetSheetView()
            ' Row labels are loaded before the column count and styles are set. FindRowHeaderWidth
            ' later measures these labels for the visible rows.
            LoadRowLabels()
            .ColumnCount = GlobalSettings.FirstRowIndex
            .Columns.Default.Width = ImageFactory.GetWidth(_columnWidth)
            .Rows.Default.Height = ImageFactory.[Get](ColumnStride)
            .Rows.Default.Resizable = False
            .DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .ColumnHeader.Visible = True
            .RowHeader.DefaultStyle.Renderer = ECRHR2
            .ColumnHeader.DefaultStyle.Renderer = ECRHR2
            .ColumnHeader.Rows(0).Font = New System.Drawing.Font(PreviewSpread.Font, System.Drawing.FontStyle.Bold)
            .ColumnHeader.Rows(0).Height = ImageFactory.[Get](ColumnStride + _headerHeightStep)
            .ColumnHeader.AutoText = HeaderAutoText.Numbers
            .ColumnHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
            .ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.FromArgb(0, 21, 110)
            .RowHeader.DefaultStyle.HorizontalAlignment = CellHorizontalAlignment.Left
            .DefaultStyle.Font = PreviewSpread.Font
            .DefaultStyle.BackColor = System.Drawing.Color.FromArgb(238, 242, 248)
            .RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.FromArgb(0, 21, 110)
            .DefaultStyle.ForeColor = System.Drawing.Color.FromArgb(0, 21, 110)
            .AutoCalculation = False
            .AutoUpdateNotes = False
            ' Column cell types are applied after the default colors and font are set, and the
            ' default style is locked afterwards.
            ApplyColumnCellTypes()
            .DefaultStyle.Locked = True
            .DefaultStyle.CellPadding.Top = ImageFactory.[Get](_cellPaddingTop)
            .SheetCorner.Columns(0).Resizable = False
            .SheetCorner.Rows(0).Resizable = False
            .RowHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
            .ColumnHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Center
        End With
        ' Must stay after every sheet has its labels and fonts; run earlier, the measured widths
        ' would not cover the labels set above.
        SetRowHeaderWidths()
    End Sub

End Class
End Namespace
