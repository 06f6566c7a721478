' Moves sheet and filter data through temporary files written and read with DataSession, plus some
' related sheet housekeeping. The three writer functions follow one pattern. They build a
' candidate name in the GlobalSettings.YAxisLabel folder from a prefix, two TextBuilder values and
' the current time down to milliseconds, and retry while a file of that name exists. Then they
' write, close and return the path, or return "" after any exception. The readers open an existing
' file in read mode and push its contents into a sheet or into the active form's filter.
' DeleteTempFiles removes files from that same folder, more or less broadly depending on whether
' other processes with this executable's name are running.
Imports System.IO
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Namespace Reporting

Module SheetFileHelpers

    ''' <summary>
    ''' Writes the cells column by column, with the outer loop over columns and the inner over rows.
    ''' A 2x3 range at row 0, column 0 is written as (0,0),(1,0),(0,1),(1,1),(0,2),(1,2). No count
    ''' or coordinates are stored, so a reader must already know the range shape.
    ''' </summary>
    Public Function ExportRangeToTempFile(ByRef theSheet As SheetView, theRange As CellRange, fname As String) As String
        Dim theLUInfo As New DataSession
        Try
            Dim newFile As String
            Dim datfile As FileInfo
            Dim zeile As Integer, spalte As Integer
            Dim lastCol As Integer, lastRow As Integer

            Do
                ' All name parts are joined with the same StringTable string, and Math.Abs keeps
                ' the two TextBuilder values non-negative. The timestamp narrows collisions, but
                ' the loop still retries whenever a file of that name is present.
                newFile = GlobalSettings.YAxisLabel & StringTable.ReadString(1446468) & fname & StringTable.ReadString(78470) & Math.Abs(TextBuilder.NextValue()) & StringTable.ReadString(78470) & Math.Abs(TextBuilder.NextValue()) & StringTable.ReadString(78470) & DateTime.Now.Month & StringTable.ReadString(78470) & DateTime.Now.Day & StringTable.ReadString(78470) & DateTime.Now.Year & StringTable.ReadString(78470) & DateTime.Now.Hour & StringTable.ReadString(78470) & DateTime.Now.Minute & StringTable.ReadString(78470) & DateTime.Now.Second & StringTable.ReadString(78470) & DateTime.Now.Millisecond & GlobalSettings.LastErrorMessage
                datfile = New FileInfo(newFile)
            Loop While datfile.Exists = True
            Dim visi As Boolean = theLUInfo.OpenFile(PathHelper.OpenMode.Write2, newFile, False)

            ' Last indices are inclusive: a range at Row 5 with RowCount 3 covers rows 5, 6 and 7.
            lastRow = theRange.Row + theRange.RowCount - 1
            lastCol = theRange.Column + theRange.ColumnCount - 1
            ' Columns
            For spalte = theRange.Column To lastCol
                ' Rows
                For zeile = theRange.Row To lastRow
                    ' The range uses zero-based indices, and GetCellValue receives them plus one,
                    ' matching the rw - 1 / rw pairing in LoadSheetFromFile.
                    ProcDataHelpers.WriteVariant(theLUInfo, ProcDataHelpers.GetCellValue(theSheet, zeile + 1, spalte + 1))
                Next
            Next
            Dim test As Boolean = theLUInfo.Close()

            ExportRangeToTempFile = newFile
        Catch ex As Exception
            ' On any exception the cursor is reset, the session is closed and "" tells the caller
            ' no path is available; any partly written file stays in the folder.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim visi As Boolean = theLUInfo.Close()
            ExportRangeToTempFile = ""
        End Try
    End Function

    ''' <summary>
    ''' Layout: the count anzahl, then for each entry 1..anzahl its Index, Position and MinValue,
    ''' the last through WriteVariant. The array is read from index 1, so zielKopfFuss needs at
    ''' least anzahl + 1 elements and element 0 is never written. With anzahl = 0 the file holds
    ''' only the count.
    ''' </summary>
    Public Function WriteRecordsToTempFile(anzahl As Integer, zielKopfFuss() As AppEnums.BoundPair) As String
        Dim theLUInfo As New DataSession
        Try
            Dim newFile As String
            Dim datfile As FileInfo
            Dim zeile As Integer

            Do
                ' Same naming scheme as ExportRangeToTempFile, with a different prefix and no
                ' caller-supplied name part.
                newFile = GlobalSettings.YAxisLabel & StringTable.ReadString(1446477) & Math.Abs(TextBuilder.NextValue()) & StringTable.ReadString(78470) & Math.Abs(TextBuilder.NextValue()) & StringTable.ReadString(78470) & DateTime.Now.Month & StringTable.ReadString(78470) & DateTime.Now.Day & StringTable.ReadString(78470) & DateTime.Now.Year & StringTable.ReadString(78470) & DateTime.Now.Hour & StringTable.ReadString(78470) & DateTime.Now.Minute & StringTable.ReadString(78470) & DateTime.Now.Second & StringTable.ReadString(78470) & DateTime.Now.Millisecond & GlobalSettings.LastErrorMessage
                datfile = New FileInfo(newFile)
            Loop While datfile.Exists = True
            Dim visi As Boolean = theLUInfo.OpenFile(PathHelper.OpenMode.Write2, newFile, False)

            theLUInfo.Write(anzahl)
            For zeile = 1 To anzahl
                theLUInfo.Write(zielKopfFuss(zeile).Index)
                theLUInfo.Write(zielKopfFuss(zeile).Position)
                ProcDataHelpers.WriteVariant(theLUInfo, zielKopfFuss(zeile).MinValue)
            Next
            Dim test As Boolean = theLUInfo.Close()

            WriteRecordsToTempFile = newFile
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim visi As Boolean = theLUInfo.Close()
            WriteRecordsToTempFile = ""
        End Try
    End Function

    ''' <summary>
    ''' Serialising the filter is left entirely to FilterEvaluator.WriteFilterType; this function
    ''' only supplies a fresh file name and the open session.
    ''' </summary>
    Public Function WriteFilterToTempFile(FltType As AppEnums.FilterType, fname As String) As String
        Dim theLUInfo As New DataSession
        Try
            Dim newFile As String
            Dim datfile As FileInfo
            Do
                newFile = GlobalSettings.YAxisLabel & StringTable.ReadString(1446492) & fname & StringTable.ReadString(78470) & Math.Abs(TextBuilder.NextValue()) & StringTable.ReadString(78470) & Math.Abs(TextBuilder.NextValue()) & StringTable.ReadString(78470) & DateTime.Now.Month & StringTable.ReadString(78470) & DateTime.Now.Day & StringTable.ReadString(78470) & DateTime.Now.Year & StringTable.ReadString(78470) & DateTime.Now.Hour & StringTable.ReadString(78470) & DateTime.Now.Minute & StringTable.ReadString(78470) & DateTime.Now.Second & StringTable.ReadString(78470) & DateTime.Now.Millisecond & GlobalSettings.LastErrorMessage
                datfile = New FileInfo(newFile)
            Loop While datfile.Exists = True
            Dim visi As Boolean = theLUInfo.OpenFile(PathHelper.OpenMode.Write2, newFile, False)

            Call FilterEvaluator.WriteFilterType(FltType, theLUInfo)

            Dim test As Boolean = theLUInfo.Close()
            WriteFilterToTempFile = newFile
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim visi As Boolean = theLUInfo.Close()
            WriteFilterToTempFile = ""
        End Try
    End Function


    ''' <summary>
    ''' Expects an Int32 count followed, per entry, by an Int32 row, an Int32 column (both
    ''' one-based) and the cell content that ReadIntoCell consumes. Each target cell is cleared
    ''' first so earlier content does not survive beneath the new value. A missing file is skipped
    ''' without error, and the code after the Try runs in every case.
    ''' </summary>
    Public Sub LoadSheetFromFile(ByRef theSheet As SheetView, ByRef inPutDat As String)
        Dim theLUInfo As New DataSession
        ' Declared outside the Try so the extents gathered so far still reach TryApplyRowChanges
        ' after the Try, even if reading stopped early.
        Dim colLimitImp As Integer, rowLimitImp As Integer, colCountImp As Integer, rowCountImp As Integer, cl As Integer
        Try
            Dim datfile As FileInfo
            Dim rowCount As Integer
            Dim row As Integer, rw As Integer
            datfile = New FileInfo(inPutDat)
            If datfile.Exists = True Then
                Dim bestand As Boolean = theLUInfo.OpenFile(PathHelper.OpenMode.Read2, inPutDat, False)

                rowCount = theLUInfo.ReadInt32()

                ' Layout is suspended and the row and column extents are seeded from the current
                ' non-empty counts only when the target is the active form's own sheet. For any
                ' other sheet, all four extents start at zero.
                If theSheet Is My.Forms.GetActiveForm.Sheet Then
                    My.Forms.GetActiveForm.PreviewSpread.SuspendLayout()
                    My.Forms.GetActiveForm._autoRecalcFlag = True
                    rowCountImp = theSheet.NonEmptyRowCount
                    colCountImp = theSheet.NonEmptyColumnCount
                End If

                With theSheet
                    For row = 1 To rowCount
                        rw = theLUInfo.ReadInt32()
                        cl = theLUInfo.ReadInt32()
                        ' ClearSheetRange takes zero-based coordinates, hence rw - 1 and cl - 1,
                        ' while ReadIntoCell receives the stored one-based values.
                        Call ProcDataHelpers.ClearSheetRange(theSheet, rw - 1, cl - 1, 1, 1, True)
                        Call ProcDataHelpers.ReadIntoCell(theLUInfo, rw, cl, theSheet)
                        ' Each entry's row and column are folded into the count values through
                        ' HigherOf and into the limit values through MeasureWidth, for use in
                        ' TryApplyRowChanges afterwards.
                        rowCountImp = SpecialFunctions.HigherOf(rw, rowCountImp)
                        rowLimitImp = SpecialFunctions.MeasureWidth(rw, rowLimitImp)
                        colCountImp = SpecialFunctions.HigherOf(cl, colCountImp)
                        colLimitImp = SpecialFunctions.MeasureWidth(cl, colLimitImp)
                    Next
                End With
            End If
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
        ' Closed here rather than inside the Try, so the session is released after success, a
        ' missing file or an exception alike.
        Dim visi1 As Boolean = theLUInfo.Close()
        ' Repeats the opening test: only for the active form's sheet are the extents applied,
        ' _autoRecalcFlag cleared and layout resumed, in that order.
        If theSheet Is My.Forms.GetActiveForm.Sheet Then
            Dim applied As Boolean = FilterEvaluator.TryApplyRowChanges(rowCountImp, rowLimitImp, colCountImp, colLimitImp, False, False)
            My.Forms.GetActiveForm._autoRecalcFlag = False
            My.Forms.GetActiveForm.PreviewSpread.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Reads a filter definition straight into the active form's _groupByDefinition.Filter and then
    ''' calls RunValidation. Validation runs only when the file exists and the read did not throw.
    ''' </summary>
    Public Sub ImportSettingsFile(ByRef inPutDat As String)
        Dim theLUInfo As New DataSession
        Try
            Dim datfile As FileInfo

            datfile = New FileInfo(inPutDat)
            If datfile.Exists = True Then
                Dim bestand As Boolean = theLUInfo.OpenFile(PathHelper.OpenMode.Read2, inPutDat, False)
                Call FilterEvaluator.ReadFilterType(My.Forms.GetActiveForm._groupByDefinition.Filter, theLUInfo)
                Call FilterEvaluator.RunValidation()
            End If
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        Dim visi As Boolean = theLUInfo.Close()
    End Sub

    ''' <summary>
    ''' Clears rows firstRow..lastRow in columns firstCol..lastCol of the active form's sheet, all
    ''' bounds one-based. Locked columns are skipped unless includeLocked is set. Returns False when
    ''' every column in the range is locked and excluded, or when firstCol &gt; lastCol.
    ''' </summary>
    Public Function FillUnlockedColumns(firstRow As Integer, lastRow As Integer, firstCol As Integer, lastCol As Integer, includeLocked As Boolean) As Boolean
        Dim changed As Boolean
        Dim spalte As Integer, zeile As Integer
        Dim activeSheet As SheetView = My.Forms.GetActiveForm.Sheet
        For spalte = firstCol To lastCol
            ' Columns are addressed zero-based, hence spalte - 1. Not binds tighter than Or, so
            ' the test reads (not locked) or includeLocked.
            If Not My.Forms.GetActiveForm.Sheet.Columns(spalte - 1).Locked Or includeLocked Then
                ' The threshold looks at lastRow, not at the number of rows. Up to row 200000 a
                ' column is cleared in one call. Beyond that it is cleared cell by cell from the
                ' bottom up, with a status message every 10000 rows. For lastRow 250000 and
                ' firstRow 1, that gives 25 messages: 250000, 240000, ..., 10000.
                If lastRow <= 200000 Then
                    Call ProcDataHelpers.ClearSheetRange(My.Forms.GetActiveForm.Sheet, firstRow - 1, spalte - 1, lastRow - firstRow + 1, 1, True)
                    changed = True
                Else
                    For zeile = lastRow To firstRow Step -1
                        If zeile Mod 10000 = 0 Then
                            Call ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1446589) & spalte & StringTable.ReadString(439432) & zeile, False, True)
                        End If
                        Call ProcDataHelpers.ClearSheetRange(My.Forms.GetActiveForm.Sheet, zeile - 1, spalte - 1, 1, 1, True)
                        changed = True
                    Next
                End If
            End If
        Next
        Return changed
    End Function

    ''' <summary>
    ''' With deleteAll, every file whose extension contains a given StringTable string is deleted,
    ''' using an InStr substring test. Otherwise only files whose extension equals
    ''' GlobalSettings.LastErrorMessage are deleted; that value ends every name the writer functions
    ''' build. Only the folder's top level is scanned.
    ''' </summary>
    Public Sub DeleteTempFiles(Optional deleteAll As Boolean = False)
        Dim tempDir As New DirectoryInfo(GlobalSettings.YAxisLabel)
        Dim datfile As FileInfo
        Dim files As FileInfo() = tempDir.GetFiles()
        If deleteAll Then
            For Each datfile In files
                If InStr(datfile.Extension, StringTable.ReadString(1446638)) <> 0 Then
                    ' The path is rebuilt from the folder text, a StringTable string and the file
                    ' name rather than taken from FullName.
                    My.Computer.FileSystem.DeleteFile(tempDir.ToString() & StringTable.ReadString(163827) & datfile.Name)
                End If
            Next
        Else
            For Each datfile In files
                If datfile.Extension = GlobalSettings.LastErrorMessage Then
                    My.Computer.FileSystem.DeleteFile(tempDir.ToString() & StringTable.ReadString(163827) & datfile.Name)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts running processes whose name equals this executable's file name without extension. If
    ''' this process is the only one, the broad deletion runs; otherwise only files with the writer
    ''' suffix are removed.
    ''' </summary>
    Public Sub CleanupIfSingleInstance()
        Dim moduleName As String = Process.GetCurrentProcess().MainModule.ModuleName
        Dim procName As String = Path.GetFileNameWithoutExtension(moduleName)
        If Process.GetProcessesByName(procName).Length = 1 Then
            DeleteTempFiles(True)
        Else
            DeleteTempFiles(False)
        End If
    End Sub

    ''' <summary>
    ''' Takes the text strictly between the first and last occurrence of one delimiter character.
    ''' Writing D for the delimiter, 'xDabcDy' gives firstPos 2 and lastPos 6, so Left keeps 'xDabc'
    ''' and Right keeps the last 3 characters, 'abc'. Longer results are cut to 25 characters plus a
    ''' suffix, then quoted and wrapped in prefix and suffix strings.
    ''' </summary>
    Public Function ExtractBracketedName(text As String) As String
        Dim textLen As Integer = Len(text)
        Dim result As String, ch As String
        Dim lastPos As Integer, firstPos As Integer
        If text <> "" Then
            For pos As Integer = textLen To 1 Step -1
                ch = Mid(text, pos, 1)
                If ch = StringTable.ReadString(201028) Then
                    lastPos = pos
                    Exit For
                End If
            Next
            Dim idx As Integer
            For idx = 1 To textLen
                ch = Mid(text, idx, 1)
                If ch = StringTable.ReadString(201028) Then
                    firstPos = idx
                    Exit For
                End If
            Next
            ch = Left(text, lastPos - 1)
            ' With a single occurrence firstPos equals lastPos, and Math.Max turns the negative
            ' length into 0, giving an empty name.
            ch = Right(ch, Math.Max(0, lastPos - firstPos - 1))
            If Len(ch) > 25 Then
                ch = Left(ch, 25) & StringTable.ReadString(526554)
            End If
            result = StringTable.ReadString(424548) & ListSamples.Quote(ch, False) & StringTable.ReadString(50523)
            Return result
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Collects the distinct variable indices named by complete non-list conditions, ignoring any
    ''' for which FindVariableIndex returns 0 or less. It folds them into firstCol through LowerOf,
    ''' starting from GlobalSettings.FirstRowIndex, and selects row 9 in those columns. Any complete
    ''' list condition also selects row 10, column 0. moveActive decides whether the active cell
    ''' moves and the old selection is cleared first.
    ''' </summary>
    Public Sub ApplyFilterSelection(ByRef theSheet As SheetView, ByRef theFilter As AppEnums.FilterType, Optional moveActive As Boolean = True)
        Dim hasList As Boolean
        Dim firstCol As Integer = GlobalSettings.FirstRowIndex
        Dim colCount As Integer
        Dim found As Boolean
        Dim varIndex As Integer
        Dim cols(0) As Integer
        ' Sized NumConditions + 1 so indices 1..NumConditions are usable; that is enough because
        ' each condition adds at most one column.
        ReDim cols(theFilter.NumConditions)
        Dim cond As Integer, k As Integer, sel As Integer
        For cond = 1 To theFilter.NumConditions
            If theFilter.Conditions(cond).ConditionComplete Then
                If theFilter.Conditions(cond).ConditionType = AppEnums.ConditionKind.List Then
                    hasList = True
                Else
                    varIndex = ProcDataHelpers.FindVariableIndex(theFilter.Conditions(cond).VarName)
                    If varIndex > 0 Then
                        found = False
                        ' The scan over the columns gathered so far keeps cols free of duplicates,
                        ' so two conditions on the same variable select its column once.
                        For k = 1 To colCount
                            If cols(k) = varIndex Then
                                found = True
                                Exit For
                            End If
                        Next
                        If Not found Then
                            colCount = colCount + 1
                            firstCol = CInt(SpecialFunctions.LowerOf(varIndex, firstCol))
                            cols(colCount) = varIndex
                        End If
                    End If
                End If
            End If
        Next
        If colCount > 0 Or hasList Then
            ' With only list conditions the active cell goes to row 10, column 0; otherwise it
            ' goes to row 9 of column firstCol - 1.
            If colCount = 0 And hasList Then
                If moveActive Then
                    theSheet.SetActiveCell(10, 0)
                    theSheet.Models.Selection.ClearSelection()
                End If
            Else
                If moveActive Then
                    theSheet.SetActiveCell(9, firstCol - 1)
                    theSheet.Models.Selection.ClearSelection()
                End If
                For sel = 1 To colCount
                    ' Variable indices are one-based, hence cols(sel) - 1 for the zero-based sheet
                    ' column.
                    Call ProcDataHelpers.SelectSheetRange(theSheet, 9, cols(sel) - 1, 1, 1)
                Next
            End If
            If hasList Then
                Call ProcDataHelpers.SelectSheetRange(theSheet, 10, 0, 1, 1)
            End If
        End If
    End Sub

End Module

End Namespace
