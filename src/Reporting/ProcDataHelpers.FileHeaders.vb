' Reads and writes the leading sections of a saved data file over a DataSession stream: a
' fixed-layout header, sheet options, value-label lists, sheet dimensions and per-variable
' records. Each Write routine emits its fields in the same order as the matching Read routine, so
' any layout change must be made on both sides. RunImportStage calls the reads in order and
' compares an Int64 marker after the first two stages against the one read at the start; it can
' stop after stage 1, 2 or 3. ComputeSheetSelection separately fills SortSettings with row and
' column counts and a column order taken from the sheet and FilterEvaluator.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread

Namespace Reporting
Partial Module ProcDataHelpers

    ''' <summary>
    ''' Returns the marker read first from the stream, or 0 with failed set to True if any stage
    ''' throws. Each SuspendLayout on PreviewSpread is counted so that Finally calls ResumeLayout
    ''' the same number of times, including after an early Return or an exception partway through.
    ''' For example, stopStage = 2 reads the header, options and labels, leaves suspendCount at 2,
    ''' and then resumes twice.
    ''' </summary>
    Private Function RunImportStage(ByVal stream As DataSession, ByRef header As AppEnums.FileHeader, ByRef groupBy As AppEnums.GroupByDefinition, ByRef valueLabels As AppEnums.ExportOptions, ByRef varInfos As AppEnums.VarInfoType(), ByRef failed As Boolean, Optional ByVal stopStage As Integer = 0) As Long
        Dim colCount As Integer
        Dim rowCount As Integer
        Dim skipGrid As Boolean
        Dim startPos As Long
        Dim checkPos As Long
        Dim suspendCount As Integer

        Try
            ' Any positive stopStage sets skipGrid, so the grid is not resized or filled. A value
            ' of 4 or more still runs every stage with skipGrid set and does not return early.
            If stopStage > 0 Then
                skipGrid = True
            End If
            ' This value is the return value, and each later checkpoint must equal it.
            startPos = stream.ReadInt64()
            Cursor.Current = Cursors.WaitCursor

            'header and sheet options
            ReadFileHeader(header, stream)
            ReadSheetOptions(groupBy, stream)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout() : suspendCount += 1
            checkPos = stream.ReadInt64()
            Cursor.Current = Cursors.WaitCursor
            ' A mismatch raises an error, so the Catch reports failure and the function returns 0
            ' instead of reading the following sections.
            If startPos <> checkPos Then
                Err.Raise(0)
            End If
            If stopStage = 1 Then
                Return startPos
            End If

            'value labels
            ReadValueLabels(valueLabels, stream)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout() : suspendCount += 1
            checkPos = stream.ReadInt64()
            Cursor.Current = Cursors.WaitCursor
            If startPos <> checkPos Then
                Err.Raise(0)
            End If
            If stopStage = 2 Then
                Return startPos
            End If

            'sheet size, variables and selection
            ReadSheetSize(colCount, rowCount, stream, skipGrid)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout() : suspendCount += 1
            Cursor.Current = Cursors.WaitCursor
            ReadVarInfos(varInfos, colCount, stream, skipGrid)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout() : suspendCount += 1
            Cursor.Current = Cursors.WaitCursor
            ReadSelectionIndexes(stream, skipGrid)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout() : suspendCount += 1
            If stopStage = 3 Then
                Return startPos
            End If
        Catch ex As Exception
            ' Any exception from any stage ends up here. Setting startPos to 0 makes the final
            ' Return report failure.
            MsgBox(StringTable.ReadString(1437340), MsgBoxStyle.OkOnly)
            Cursor.Current = Cursors.Default
            failed = True
            startPos = 0
        Finally
            For resumeIdx As Integer = 1 To suspendCount
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()
            Next
        End Try
        Return startPos
    End Function

    ''' <summary>
    ''' If IsAscending is False, the settings cover the whole sheet: KeyColumn is NonEmptyRowCount,
    ''' Count is FirstRowIndex, Limit is NonEmptyColumnCount, Offset is 0, and Order is the identity
    ''' 1..Count. If it is True, PrimarySort chooses how KeyColumn is set and SecondarySort chooses
    ''' Count, Order, Limit and Offset. A parse error shows a message, sets failed and exits, and
    ''' any settings already changed keep their new values.
    ''' </summary>
    Friend Sub ComputeSheetSelection(ByRef settings As AppEnums.SortSettings, ByRef sheet As SheetView, ByRef failed As Boolean)
        Dim rowIdx As Integer
        Dim colIdx As Integer
        Dim orderIdx As Integer
        Dim allIdx As Integer

        If settings.IsAscending Then
            Dim parsePos As Integer
            Dim parseMsg As String

            If settings.PrimarySort = AppEnums.DefaultChoice.Mixed Then
                Try
                    parsePos = 1
                    parseMsg = ""
                    ' The row ranges go to the slice lists that FilterEvaluator.IsRowAllowedByRangeFilter reads.
                    SpecParser.ParseBoundsPairs(parsePos, settings.RowList, settings.SliceCount, settings.SliceStart, settings.SliceEnd, False, parseMsg)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, StringTable.ReadString(389923), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    failed = True
                    Exit Sub
                End Try
            End If

            Select Case settings.PrimarySort
                Case AppEnums.DefaultChoice.On, AppEnums.DefaultChoice.Mixed
                    settings.KeyColumn = 0
                    ' KeyColumn counts the allowed rows among 1..NonEmptyRowCount. For example,
                    ' with 10 non-empty rows of which only rows 3 to 5 pass the filter, it becomes
                    ' 3.
                    For rowIdx = 1 To sheet.NonEmptyRowCount
                        If FilterEvaluator.IsRowAllowedByRangeFilter(rowIdx) Then
                            settings.KeyColumn = settings.KeyColumn + 1
                        End If
                    Next
                Case AppEnums.DefaultChoice.Off
                    settings.KeyColumn = sheet.NonEmptyRowCount
            End Select

            Select Case settings.SecondarySort
                Case AppEnums.DefaultChoice.Mixed
                    Try
                        parsePos = 1
                        parseMsg = ""
                        ' Parses Expression to fill Count and Order with the chosen indexes.
                        SpecParser.ParseIndexList(parsePos, settings.Expression, GlobalSettings.FirstRowIndex, settings.Count, settings.Order, False, parseMsg)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, StringTable.ReadString(389954), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        failed = True
                        Exit Sub
                    End Try
                    ' For example, FirstRowIndex 8 and Count 3 give an Offset of 5.
                    settings.Offset = GlobalSettings.FirstRowIndex - settings.Count
                    settings.Limit = 0
                    ' Limit counts the indexes in 1..FirstRowIndex that pass the value filter and
                    ' also lie within NonEmptyColumnCount. It is then raised to at least Count.
                    ' For example, allowed indexes 2, 4 and 9 with 6 non-empty columns give 2,
                    ' which becomes 3 if Count is 3.
                    For colIdx = 1 To GlobalSettings.FirstRowIndex
                        If FilterEvaluator.IsRowAllowedByValueFilter(colIdx) Then
                            If colIdx <= sheet.NonEmptyColumnCount Then
                                settings.Limit = settings.Limit + 1
                            End If
                        End If
                    Next
                    If settings.Limit < settings.Count Then
                        settings.Limit = settings.Count
                    End If
                Case AppEnums.DefaultChoice.Off
                    settings.Count = GlobalSettings.FirstRowIndex
                    settings.Limit = sheet.NonEmptyColumnCount
                    settings.Offset = 0
                    ' ReDim to Count gives slots 0..Count. Slot 0 stays unused and the loop fills
                    ' 1..Count with their own index.
                    ReDim settings.Order(settings.Count)
                    For orderIdx = 1 To settings.Count
                        settings.Order(orderIdx) = orderIdx
                    Next
                ' On leaves Count, Order, Limit and Offset as they were.
                Case AppEnums.DefaultChoice.On
            End Select
        Else
            settings.KeyColumn = sheet.NonEmptyRowCount
            settings.Count = GlobalSettings.FirstRowIndex
            settings.Limit = sheet.NonEmptyColumnCount
            settings.Offset = 0
            ReDim settings.Order(settings.Count)
            For allIdx = 1 To settings.Count
                settings.Order(allIdx) = allIdx
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads a double, a string, 10 strings, 5 doubles, 5 Int32 values and 5 booleans, in the same
    ''' order that WriteFileHeader writes them. Only the first double, the first string and the
    ''' first boolean are kept. The reserved slots must still be read so that the following sections
    ''' start at the right position.
    ''' </summary>
    Public Sub ReadFileHeader(ByRef header As AppEnums.FileHeader, ByVal stream As DataSession)
        Dim textIdx As Integer
        Dim numIdx As Integer
        Dim intIdx As Integer
        Dim flagIdx As Integer
        Dim unusedText As String
        Dim unusedNum As Double
        Dim unusedInt As Integer
        Dim unusedFlag As Boolean

        header.NumericValue = stream.ReadDouble()
        header.TextValue = stream.ReadString()
        For textIdx = 1 To 10
            unusedText = stream.ReadString()
        Next
        For numIdx = 1 To 5
            unusedNum = stream.ReadDouble()
        Next
        For intIdx = 1 To 5
            unusedInt = stream.ReadInt32()
        Next
        ' The first boolean slot goes to the active form's GroupByON, which is why the loop below
        ' starts at 2.
        AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON = stream.ReadBoolean()
        For flagIdx = 2 To 5
            unusedFlag = stream.ReadBoolean()
        Next
    End Sub

    Public Sub WriteFileHeader(ByVal stream As DataSession)
        Dim textIdx As Integer
        Dim numIdx As Integer
        Dim intIdx As Integer
        Dim flagIdx As Integer

        ' CDbl makes the value a Double, matching the ReadDouble that ReadFileHeader uses for this
        ' slot.
        stream.Write(CDbl(4))
        stream.Write(GlobalSettings.CurrentFileInfoType.Header.TextValue)
        ' These fixed filler values fill the reserved slots that ReadFileHeader reads and
        ' discards.
        For textIdx = 1 To 10
            stream.Write("")
        Next
        For numIdx = 1 To 5
            stream.Write(-1.7E+308)
        Next
        For intIdx = 1 To 5
            stream.Write(0)
        Next
        stream.Write(AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON)
        For flagIdx = 2 To 5
            stream.Write(False)
        Next
    End Sub

    ''' <summary>
    ''' Reads the two flags and then hands the filter over to FilterEvaluator, in the same order
    ''' that WriteSheetOptions writes them.
    ''' </summary>
    Public Sub ReadSheetOptions(ByRef options As AppEnums.GroupByDefinition, ByVal stream As DataSession)
        options.IsEnabled = stream.ReadBoolean()
        options.ShowDetails = stream.ReadBoolean()
        FilterEvaluator.ReadFilterType(options.FilterValue, stream)
    End Sub

    Public Sub WriteSheetOptions(ByRef options As AppEnums.GroupByDefinition, ByVal stream As DataSession)
        stream.Write(options.IsEnabled)
        stream.Write(options.ShowDetails)
        FilterEvaluator.WriteFilterType(options.FilterValue, stream)
    End Sub

    ''' <summary>
    ''' Reads the list count, then for each list its name, its item count and that many value/label
    ''' string pairs. The arrays are 1-based with slot 0 unused, so a count of 0 leaves a single
    ''' empty slot. For example, a list with 3 items reads its name, the number 3 and then 6
    ''' strings.
    ''' </summary>
    Public Sub ReadValueLabels(ByRef labels As AppEnums.ExportOptions, ByVal stream As DataSession)
        Dim listIdx As Integer
        Dim itemIdx As Integer

        labels.Count = stream.ReadInt32()
        ReDim labels.Lists(labels.Count)
        For listIdx = 1 To labels.Count
            labels.Lists(listIdx).Name = stream.ReadString()
            labels.Lists(listIdx).NumValueLabels = stream.ReadInt32()
            ReDim labels.Lists(listIdx).Values(labels.Lists(listIdx).NumValueLabels)
            ReDim labels.Lists(listIdx).Labels(labels.Lists(listIdx).NumValueLabels)
            For itemIdx = 1 To labels.Lists(listIdx).NumValueLabels
                labels.Lists(listIdx).Values(itemIdx) = stream.ReadString()
                labels.Lists(listIdx).Labels(itemIdx) = stream.ReadString()
            Next
        Next
    End Sub

    Public Sub WriteValueLabels(ByRef labels As AppEnums.ExportOptions, ByVal stream As DataSession)
        Dim listIdx As Integer
        Dim itemIdx As Integer

        ' Writes the stored Count and NumValueLabels values, not the array lengths, because
        ' ReadValueLabels sizes its arrays from these numbers.
        stream.Write(labels.Count)
        For listIdx = 1 To labels.Count
            stream.Write(labels.Lists(listIdx).Name)
            stream.Write(labels.Lists(listIdx).NumValueLabels)
            For itemIdx = 1 To labels.Lists(listIdx).NumValueLabels
                stream.Write(labels.Lists(listIdx).Values(itemIdx))
                stream.Write(labels.Lists(listIdx).Labels(itemIdx))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Always reads both Int32 values, column count first, to keep the stream aligned even when
    ''' skipGrid is True. Otherwise it resizes the grid to match. For example, with LastRowIndex
    ''' 100, a rowCount of 120 calls AddSpreadRows(101, 20) and a rowCount of 80 calls
    ''' DeleteSpreadRows(80, 20). Columns are compared with FirstRowIndex in the same way, and
    ''' WorkBooks_Init runs after resizing.
    ''' </summary>
    Public Sub ReadSheetSize(ByRef colCount As Integer, ByRef rowCount As Integer, ByVal stream As DataSession, ByVal skipGrid As Boolean)
        colCount = stream.ReadInt32()
        rowCount = stream.ReadInt32()
        If Not skipGrid Then
            Dim grid As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
            If rowCount > GlobalSettings.LastRowIndex Then
                grid.AddSpreadRows(GlobalSettings.LastRowIndex + 1, rowCount - GlobalSettings.LastRowIndex)
            ElseIf rowCount < GlobalSettings.LastRowIndex Then
                grid.DeleteSpreadRows(rowCount, GlobalSettings.LastRowIndex - rowCount)
            End If
            If colCount > GlobalSettings.FirstRowIndex Then
                grid.AddSpreadColumns(GlobalSettings.FirstRowIndex + 1, colCount - GlobalSettings.FirstRowIndex)
            ElseIf colCount < GlobalSettings.FirstRowIndex Then
                grid.DeleteSpreadColumns(colCount, GlobalSettings.FirstRowIndex - colCount)
            End If
            grid.WorkBooks_Init()
            grid = Nothing
        End If
    End Sub

    Public Sub WriteSheetSize(ByVal stream As DataSession)
        ' The order here, FirstRowIndex and then LastRowIndex, matches the colCount-then-rowCount
        ' order that ReadSheetSize reads.
        stream.Write(GlobalSettings.FirstRowIndex)
        stream.Write(GlobalSettings.LastRowIndex)
    End Sub

    ''' <summary>
    ''' Reads varCount records whether or not skipGrid is set. Each record holds eight named strings
    ''' and an Int16 type, then 9 spare strings, 5 doubles, 5 Int32 values and 5 booleans that are
    ''' read and discarded. ValueLabel, ValueOrder and Transform pass through TransformFieldText as
    ''' they are read.
    ''' </summary>
    Public Sub ReadVarInfos(ByRef varInfos As AppEnums.VarInfoType(), ByVal varCount As Integer, ByVal stream As DataSession, ByVal skipGrid As Boolean)
        Dim varIdx As Integer
        Dim textIdx As Integer
        Dim numIdx As Integer
        Dim intIdx As Integer
        Dim flagIdx As Integer
        Dim cellIdx As Integer
        Dim fieldIdx As Integer
        Dim unusedText As String
        Dim unusedNum As Double
        Dim unusedInt As Integer
        Dim unusedFlag As Boolean

        ' The array runs 1..varCount, with slot 0 unused.
        ReDim varInfos(varCount)
        For varIdx = 1 To varCount
            With varInfos(varIdx)
                .Name = stream.ReadString()
                .Label = stream.ReadString()
                .DataType = CType(stream.ReadInt16(), Values.DataKind)
                .Format = stream.ReadString()
                .ValueLabel = TransformFieldText(stream.ReadString(), False, False)
                .ValueOrder = TransformFieldText(stream.ReadString(), False, False)
                .Transform = TransformFieldText(stream.ReadString(), False, False)
                .Note = stream.ReadString()
                .GroupBy = stream.ReadString()
            End With
            For textIdx = 2 To 10
                unusedText = stream.ReadString()
            Next
            For numIdx = 1 To 5
                unusedNum = stream.ReadDouble()
            Next
            For intIdx = 1 To 5
                unusedInt = stream.ReadInt32()
            Next
            For flagIdx = 1 To 5
                unusedFlag = stream.ReadBoolean()
            Next
        Next

        If Not skipGrid Then
            ' The loading flag stays on while each variable's cell, fields and column cell type
            ' are applied to the grid.
            AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag = True
            For cellIdx = 1 To varCount
                UpdateVariableCell(cellIdx, True, True, varInfos(cellIdx).Name, False, True)
            Next
            For fieldIdx = 1 To varCount
                ApplyVarInfoField(AppEnums.SettingKey.Minus2, fieldIdx, varInfos(fieldIdx))
                ApplyColumnCellType(fieldIdx, True)
            Next
            ' Once the records have been applied to the grid, the array is cut down to one slot,
            ' so the caller only gets the full records back when skipGrid is True.
            ReDim varInfos(0)
            AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag = False
        End If
    End Sub

End Module
End Namespace
