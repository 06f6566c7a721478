Namespace Reporting
Partial Module ProcDataHelpers

    ' The workbook file's sections after the sheet size, in the order LoadWorkbook writes them and
    ' RunImportStage and RestoreAutoRecoverWorkbook read them back:
    '   variables    one record a saved column, in the layout ReadVarInfos reads;
    '   selection    Int32 count, then the Index of each selected column entry;
    '   cells        Int32 count, then per filled cell its 1-based row and column (Int32) and its
    '                value as WriteVariant writes it (the layout LoadSheetFromFile reads);
    '   formats      Int32 count, then each saved column's width (Single);
    '   row heights  Int32 count, then each saved row's height (Single).
    ' The saved columns are the sort settings' Order(1 To Count), and the saved rows the sheet's
    ' filled rows that the row range filter lets through when the settings ask for it.

    ''' <summary>The sheet columns saved, in file order: Order(1 To Count), else all columns.</summary>
    Private Function SavedColumns(ByRef sortInfo As AppEnums.SortSettings) As Integer()
        Dim count As Integer = sortInfo.Count
        Dim columns() As Integer
        If count > 0 AndAlso sortInfo.Order IsNot Nothing AndAlso sortInfo.Order.GetUpperBound(0) >= count Then
            ReDim columns(count)
            For i As Integer = 1 To count
                columns(i) = sortInfo.Order(i)
            Next
        Else
            count = GlobalSettings.FirstRowIndex
            ReDim columns(count)
            For i As Integer = 1 To count
                columns(i) = i
            Next
        End If
        Return columns
    End Function

    ''' <summary>The sheet rows saved, in file order: the filled rows the row filter lets through.</summary>
    Private Function SavedRows(ByVal sheet As FarPoint.Win.Spread.SheetView, ByRef sortInfo As AppEnums.SortSettings) As List(Of Integer)
        Dim rows As New List(Of Integer)
        Dim filtered As Boolean = sortInfo.IsAscending AndAlso sortInfo.PrimarySort <> AppEnums.DefaultChoice.Off
        For row As Integer = 1 To sheet.NonEmptyRowCount
            If Not filtered OrElse FilterEvaluator.IsRowAllowedByRangeFilter(row) Then
                rows.Add(row)
            End If
        Next
        Return rows
    End Function

    ''' <summary>
    ''' Writes one variable record for each of the FirstRowIndex columns that WriteSheetSize
    ''' announced: the saved columns' settings from the variable sheet, then blank records.
    ''' </summary>
    Public Sub WriteVariableInfo(ByVal sheet As FarPoint.Win.Spread.SheetView, ByRef sortInfo As AppEnums.SortSettings, ByVal stream As DataSession)
        Dim columns() As Integer = SavedColumns(sortInfo)
        For varIdx As Integer = 1 To GlobalSettings.FirstRowIndex
            Dim info As AppEnums.VarInfoType = Nothing
            If varIdx <= columns.GetUpperBound(0) Then
                ReadVarInfo(AppEnums.SettingKey.Minus1, columns(varIdx), info, sheet)
            End If
            stream.Write(info.Name)
            stream.Write(info.Label)
            stream.Write(CShort(info.DataType))
            stream.Write(info.Format)
            stream.Write(TransformFieldText(info.ValueLabel, True, False))
            stream.Write(TransformFieldText(info.ValueOrder, True, False))
            stream.Write(TransformFieldText(info.Transform, True, False))
            stream.Write(info.Note)
            stream.Write(info.GroupBy)
            ' Reserved slots, as ReadVarInfos skips them.
            For textIdx As Integer = 2 To 10
                stream.Write("")
            Next
            For numIdx As Integer = 1 To 5
                stream.Write(-1.7E+308)
            Next
            For intIdx As Integer = 1 To 5
                stream.Write(0)
            Next
            For flagIdx As Integer = 1 To 5
                stream.Write(False)
            Next
        Next
    End Sub

    ''' <summary>Writes the selected column entries: their count, then each entry's Index.</summary>
    Public Sub WriteSelectionIndexes(ByRef selection As AppEnums.ColumnSelection, ByRef sortInfo As AppEnums.SortSettings, ByVal stream As DataSession)
        Dim total As Integer = selection.Total
        If selection.Items Is Nothing Then
            total = 0
        Else
            total = Math.Min(total, selection.Items.GetUpperBound(0))
        End If
        stream.Write(total)
        For i As Integer = 1 To total
            stream.Write(selection.Items(i).Index)
        Next
    End Sub

    ''' <summary>
    ''' Reads the selected column entries that WriteSelectionIndexes wrote; unless skipGrid is set
    ''' they become the active form's column selection.
    ''' </summary>
    Public Sub ReadSelectionIndexes(ByVal stream As DataSession, ByVal skipGrid As Boolean)
        Dim total As Integer = stream.ReadInt32()
        Dim indexes(Math.Max(total, 0)) As Integer
        For i As Integer = 1 To total
            indexes(i) = stream.ReadInt32()
        Next
        If Not skipGrid Then
            Dim grid As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
            ReDim grid._columnSelection.Items(Math.Max(total, 0))
            For i As Integer = 1 To total
                grid._columnSelection.Items(i).Index = indexes(i)
            Next
            grid._columnSelection.Total = Math.Max(total, 0)
        End If
    End Sub

    ''' <summary>
    ''' Writes the filled cells of the saved rows and columns of sheet, renumbered in file order.
    ''' A worker that asks to cancel stops the writing.
    ''' </summary>
    Private Sub WriteCells(ByVal sheet As FarPoint.Win.Spread.SheetView, ByRef sortInfo As AppEnums.SortSettings, ByVal stream As DataSession, ByVal worker As System.ComponentModel.BackgroundWorker)
        Dim columns() As Integer = SavedColumns(sortInfo)
        Dim rows As List(Of Integer) = SavedRows(sheet, sortInfo)
        Dim cellRows As New List(Of Integer)
        Dim cellCols As New List(Of Integer)
        Dim cellValues As New List(Of Object)
        For r As Integer = 0 To rows.Count - 1
            For c As Integer = 1 To columns.GetUpperBound(0)
                If columns(c) <= 0 Then Continue For
                Dim value As Object = GetCellValue(sheet, rows(r), columns(c))
                If value IsNot Nothing AndAlso Not (TypeOf value Is String AndAlso CStr(value) = "") Then
                    cellRows.Add(r + 1)
                    cellCols.Add(c)
                    cellValues.Add(value)
                End If
            Next
            If worker IsNot Nothing AndAlso worker.CancellationPending Then Exit Sub
        Next
        stream.Write(cellValues.Count)
        For i As Integer = 0 To cellValues.Count - 1
            stream.Write(cellRows(i))
            stream.Write(cellCols(i))
            WriteVariant(stream, cellValues(i))
        Next
    End Sub

    ''' <summary>Writes the cells of the active data sheet under the data set's sort settings.</summary>
    Public Sub WriteActiveSheetCells(ByVal stream As DataSession)
        WriteCells(AppHost.ActiveDataFactory.GetActiveForm().Sheet, GlobalSettings.CurrentDataSetInfo, stream, Nothing)
    End Sub

    ''' <summary>The background save's cells: grid's data sheet, stopping when its worker is cancelled.</summary>
    Public Sub WriteSheetCells(ByVal grid As ZENDEZO.GrdFrm, ByRef sortInfo As AppEnums.SortSettings, ByVal stream As DataSession)
        WriteCells(grid.Sheet, sortInfo, stream, grid.GetWorker())
    End Sub

    ''' <summary>Reads the cells that WriteCells wrote into the active data sheet.</summary>
    Public Sub WriteCellGrid(ByVal stream As DataSession, ByVal message As String)
        Dim sheet As FarPoint.Win.Spread.SheetView = AppHost.ActiveDataFactory.GetActiveForm().Sheet
        Dim count As Integer = stream.ReadInt32()
        For i As Integer = 1 To count
            Dim row As Integer = stream.ReadInt32()
            Dim col As Integer = stream.ReadInt32()
            ReadIntoCell(stream, row, col, sheet)
        Next
    End Sub

    ''' <summary>Writes the widths of the saved columns of sheet.</summary>
    Public Sub WriteColumnFormats(ByVal sheet As FarPoint.Win.Spread.SheetView, ByVal headerSheet As FarPoint.Win.Spread.SheetView, ByVal font As System.Drawing.Font, ByRef sortInfo As AppEnums.SortSettings, ByVal stream As DataSession)
        Dim columns() As Integer = SavedColumns(sortInfo)
        stream.Write(columns.GetUpperBound(0))
        For c As Integer = 1 To columns.GetUpperBound(0)
            If columns(c) >= 1 AndAlso columns(c) <= sheet.ColumnCount Then
                stream.Write(sheet.Columns(columns(c) - 1).Width)
            Else
                stream.Write(0.0F)
            End If
        Next
    End Sub

    ''' <summary>Gives the active data sheet's columns the widths WriteColumnFormats wrote.</summary>
    Public Sub ApplyColumnFormats(ByVal stream As DataSession)
        Dim sheet As FarPoint.Win.Spread.SheetView = AppHost.ActiveDataFactory.GetActiveForm().Sheet
        Dim count As Integer = stream.ReadInt32()
        For c As Integer = 1 To count
            Dim width As Single = stream.ReadSingle()
            If width > 0 AndAlso c <= sheet.ColumnCount Then sheet.Columns(c - 1).Width = width
        Next
    End Sub

    ''' <summary>Writes the heights of the saved rows of sheet.</summary>
    Public Sub WriteRowHeights(ByVal sheet As FarPoint.Win.Spread.SheetView, ByRef sortInfo As AppEnums.SortSettings, ByVal stream As DataSession)
        Dim rows As List(Of Integer) = SavedRows(sheet, sortInfo)
        stream.Write(rows.Count)
        For Each row As Integer In rows
            stream.Write(sheet.Rows(row - 1).Height)
        Next
    End Sub

    ''' <summary>Gives the active data sheet's rows the heights WriteRowHeights wrote.</summary>
    Public Sub ApplyRowHeights(ByVal stream As DataSession)
        Dim sheet As FarPoint.Win.Spread.SheetView = AppHost.ActiveDataFactory.GetActiveForm().Sheet
        Dim count As Integer = stream.ReadInt32()
        For r As Integer = 1 To count
            Dim height As Single = stream.ReadSingle()
            If height > 0 AndAlso r <= sheet.RowCount Then sheet.Rows(r - 1).Height = height
        Next
    End Sub

End Module
End Namespace
