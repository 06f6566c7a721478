' Builds and applies the display names and labels for the data sheet's variable columns, using
' shared state in GlobalSettings. BuildColumnLabels marks each column as filled or empty and
' returns its labels both in column order and sorted with filled columns first. UpdateVariableCell
' and UpdateAllCells set a column's name from typed text or from the sheet, and MakeUniqueName
' cleans it up first. GlobalSettings.ColumnNames holds the names as shown, and
' GlobalSettings.RowNames holds the same names in upper case, which MakeUniqueName uses for
' duplicate checks. ConfirmLabelReset and ApplyVarInfoField pass label and field changes to the
' active sheet.
Namespace Reporting
Partial Module ProcDataHelpers
    ''' <summary>
    ''' Every array here uses slots 1 to FirstRowIndex and leaves slot 0 unused, so ColumnNames and
    ''' suffixes need at least FirstRowIndex+1 elements. Example: with 3 data columns, FirstRowIndex
    ''' 5, column 2 blank and no suffixes, sortedLabels(1..5) holds columns 1 and 3 sorted, then 2,
    ''' 4 and 5 sorted.
    ''' </summary>
    Private Sub BuildColumnLabels(ByRef labels As String(), ByRef sortedLabels As String(), suffixes As String(), prefix As String, key As AppEnums.SettingKey)
        Dim hasData As Boolean
        Dim filledLabels As String(), emptyLabels As String()
        Dim filledCount As Integer, emptyCount As Integer
        Dim columnCount As Integer = AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyColumnCount
        Dim rowsToCheck As Integer
        Dim rowCount As Integer = AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyRowCount
        rowsToCheck = SpecialFunctions.MinInt(rowCount, 50)
        ReDim filledLabels(GlobalSettings.FirstRowIndex)
        ReDim emptyLabels(GlobalSettings.FirstRowIndex)
        ' The labels are built from a copy, so prefixing and suffixing here never changes the
        ' stored column names.
        labels = GlobalSettings.ColumnNames.Clone
        Dim col As Integer
        Dim row As Integer, extraCol As Integer, k As Integer
        For col = 1 To columnCount
            hasData = False
            For row = 1 To rowsToCheck
                If GetCellValue(AppHost.Forms.GetActiveForm().GetDataSheet(), row, col) IsNot Nothing Then
                    hasData = True
                    Exit For
                End If
            Next row
            If Not hasData Then
                If FindLastFilledRow(AppHost.Forms.GetActiveForm().GetDataSheet(), col) <> 0 Then hasData = True
            End If
            labels(col) = prefix & labels(col)
            If Not hasData Then
                ' An empty column gets the extra string-table text between its name and its
                ' suffix. It still counts as filled when it has a suffix, unless key is
                ' SettingKey.Two.
                labels(col) = labels(col) & StringTable.ReadString(195739) & suffixes(col)
                If suffixes(col) <> vbNullString And key <> AppEnums.SettingKey.Two Then
                    filledCount = filledCount + 1
                    filledLabels(filledCount) = labels(col)
                Else
                    emptyCount = emptyCount + 1
                    emptyLabels(emptyCount) = labels(col)
                End If
            Else
                labels(col) = labels(col) & suffixes(col)
                filledCount = filledCount + 1
                filledLabels(filledCount) = labels(col)
            End If
        Next col
        ' Columns past the last non-empty one are always treated as empty and follow the same
        ' suffix and key rule as blank data columns.
        For extraCol = columnCount + 1 To GlobalSettings.FirstRowIndex
            labels(extraCol) = prefix & labels(extraCol) & StringTable.ReadString(195739) & suffixes(extraCol)
            If suffixes(extraCol) <> vbNullString And key <> AppEnums.SettingKey.Two Then
                filledCount = filledCount + 1
                filledLabels(filledCount) = labels(extraCol)
            Else
                emptyCount = emptyCount + 1
                emptyLabels(emptyCount) = labels(extraCol)
            End If
        Next extraCol
        ReDim Preserve filledLabels(filledCount)
        ReDim Preserve emptyLabels(emptyCount)
        ' The sort covers slot 0 as well. That slot is Nothing, and the default string comparer
        ' puts Nothing before any string, so slot 0 stays Nothing and the labels stay in slots 1
        ' to count.
        System.Array.Sort(Of String)(filledLabels)
        System.Array.Sort(Of String)(emptyLabels)
        ReDim sortedLabels(GlobalSettings.FirstRowIndex)
        ' Filled labels come first and empty labels are appended after them, so each group is
        ' sorted only within itself.
        For k = 1 To filledCount
            sortedLabels(k) = filledLabels(k)
        Next k
        For k = 1 To emptyCount
            sortedLabels(filledCount + k) = emptyLabels(k)
        Next k
    End Sub
    ''' <summary>
    ''' Mode 0 and any unknown mode return the name. Mode 1 returns the label, or the name when the
    ''' label is empty. Mode 2 returns both joined by a separator, with labelFirst choosing the
    ''' order. Mode 2 has no fallback, so an empty label gives the separator next to the name alone.
    ''' </summary>
    Public Function GetVarDisplayName(ByRef factor As Factors.FactorType, ByRef displayMode As Integer, ByRef labelFirst As Integer) As String
        Select Case displayMode
            Case 0
                GetVarDisplayName = factor.VarName
            Case 1
                If factor.VarLabel = Nothing Then
                    GetVarDisplayName = factor.VarName
                Else
                    GetVarDisplayName = factor.VarLabel
                End If
            Case 2
                If labelFirst <> 0 Then
                    GetVarDisplayName = factor.VarLabel & StringTable.ReadString(50523) & factor.VarName
                Else
                    GetVarDisplayName = factor.VarName & StringTable.ReadString(50523) & factor.VarLabel
                End If
            Case Else
                GetVarDisplayName = factor.VarName
        End Select
    End Function
    Friend Function ConfirmLabelReset(ByRef owner As System.Windows.Forms.Form) As Boolean
        Dim hasLabels As Boolean
        Dim columnCount As Integer
        Dim varInfo As AppEnums.VarInfoType
        Dim result As System.Windows.Forms.DialogResult
        If GlobalSettings.SelectedIndex = 0 And Not GlobalSettings.IsLabelVisible And GlobalSettings.CurrentSheetSettings.Index = 0 Then
            columnCount = GetNonEmptyColumnCount()
            Dim col As Integer
            ' The scan stops at the first column that has either a variable label or a value
            ' label, because one is enough to need the prompt.
            For col = 1 To columnCount
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.One, col, varInfo)
                If varInfo.Label <> vbNullString Then
                    hasLabels = True
                End If
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Four, col, varInfo)
                If varInfo.ValueLabel <> vbNullString Then
                    hasLabels = True
                End If
                If hasLabels Then
                    Exit For
                End If
            Next col
            If hasLabels Then
                Dim title As String
                Dim message As String
                title = vbNullString
                title = StringTable.ReadString(1442344)
                message = StringTable.ReadString(1442459)
                message = message & StringTable.ReadString(1442713)
                message = message & StringTable.ReadString(1442977)
                ' Each font setting picks one of two message paragraphs, depending on whether it
                ' is set to Auto.
                If GlobalSettings.PrimaryFontInfo <> AppEnums.DisplayStyle.Auto Then
                    message = message & StringTable.ReadString(1443058)
                Else
                    message = message & StringTable.ReadString(1443220)
                End If
                If GlobalSettings.SecondaryFontInfo <> AppEnums.DisplayStyle.Auto Then
                    message = message & StringTable.ReadString(1443432)
                Else
                    message = message & StringTable.ReadString(1443594)
                End If
                message = message & StringTable.ReadString(1443744)
                message = message & StringTable.ReadString(1443757)
                ' Both flags change before the dialog opens and stay changed whatever the user
                ' answers.
                GlobalSettings.IsLabelVisible = True
                GlobalSettings.SelectedIndex = 1
                result = AppHost.Forms.GetInformationForm().ShowMessage(title, message, System.Drawing.SystemIcons.Information, 680, 320, owner, True, GlobalSettings.SelectedIndex, StringTable.ReadString(207569), System.Windows.Forms.MessageBoxButtons.YesNo)
                ' The current SelectedIndex, which the dialog call received, is written out as
                ' text through ImageFactory.WriteValue.
                Call ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261603), CStr(GlobalSettings.SelectedIndex), True)
                If result <> System.Windows.Forms.DialogResult.Yes Then
                    ConfirmLabelReset = False
                    Exit Function
                End If
            End If
        End If
        ' True is returned when no prompt was needed or the user answered Yes. Only a prompt
        ' followed by a different answer returns False.
        ConfirmLabelReset = True
    End Function
    ''' <summary>
    ''' The old name is captured before any change so the undo entry can record both names.
    ''' IsResultsVisible stays True only while this update runs.
    ''' </summary>
    Public Sub UpdateVariableCell(ByRef column As Integer, ByRef useNewName As Boolean, ByRef allowDuplicates As Boolean, ByRef newName As String, Optional recordUndo As Boolean = True, Optional undoFlag As Boolean = True)
        Dim oldName As String
        Dim finalName As String
        GlobalSettings.IsResultsVisible = True
        oldName = GlobalSettings.ColumnNames(column)
        If useNewName Then
            finalName = Trim(newName)
            ' RowNames still holds this column's old upper-case name, but MakeUniqueName skips the
            ' column's own slot, so the name never clashes with itself.
            MakeUniqueName(finalName, column, allowDuplicates, GlobalSettings.FirstRowIndex, GlobalSettings.RowNames, True)
            GlobalSettings.ColumnNames(column) = finalName
            ' RowNames must be kept in step with ColumnNames. Duplicate checks compare against it,
            ' so a stale entry would let a duplicate through or block a valid name.
            GlobalSettings.RowNames(column) = UCase(GlobalSettings.ColumnNames(column))
            WriteCellValue(AppHost.Forms.GetActiveForm().GetInfoSheet(), 1, column, GlobalSettings.ColumnNames(column))
        Else
            ' When no new name is given, the name is read from the active sheet's name field for
            ' this column, with surrounding characters trimmed.
            finalName = SeriesModule.TrimSurroundingChars(CType(GetActiveCellValue(AppEnums.SettingKey.Zero, column), String))
            MakeUniqueName(finalName, column, allowDuplicates, GlobalSettings.FirstRowIndex, GlobalSettings.RowNames, True)
            GlobalSettings.ColumnNames(column) = finalName
            GlobalSettings.RowNames(column) = UCase(GlobalSettings.ColumnNames(column))
        End If
        If recordUndo Then
            FilterEvaluator.AddUndoEntry(column, oldName, finalName, undoFlag)
            FilterEvaluator.UpdateFilterButtons()
        End If
        ' SetColumnLabel takes a zero-based column index, while column here is one-based.
        AppHost.Forms.GetActiveForm().GetDataSheet().SetColumnLabel(0, column - 1, finalName)
        GlobalSettings.IsResultsVisible = False
        GlobalSettings.IsDataLoaded = True
    End Sub
    ''' <summary>
    ''' Columns are processed in order, and each one updates RowNames in place. A later column is
    ''' therefore checked against the names already fixed for earlier ones. No undo entries are
    ''' recorded.
    ''' </summary>
    Public Sub UpdateAllCells(ByRef allowDuplicates As Boolean)
        Dim col As Integer
        For col = 1 To GlobalSettings.FirstRowIndex
            Call UpdateVariableCell(col, False, allowDuplicates, "", False, True)
        Next col
    End Sub
    ''' <summary>
    ''' The loop repeats until the name passes the character rules and, unless duplicates are
    ''' allowed, matches no other column. changeState is 0 when nothing changed, 1 after any change,
    ''' and 2 while a duplicate suffix has just been appended.
    ''' </summary>
    Public Sub MakeUniqueName(ByRef name As String, column As Integer, allowDuplicates As Boolean, columnCount As Integer, ByRef upperNames As String(), notify As Boolean)
        Dim length As Integer
        Dim changeState As Short
        Dim pos As Integer
        Dim upperName As String
        Dim k As Integer
        Dim wasLoaded As Boolean
        changeState = 0
        Do
            length = Len(name)
            If length > 0 Then
                ' An invalid first character gets a prefix, and the loop restarts so the new first
                ' character is checked again.
                If FormatParser.IsIdentifierChar(Left(name, 1), 1) = 0 Then
                    name = StringTable.ReadString(306732) & name
                    changeState = 1
                    Continue Do
                Else
                    For pos = 2 To length
                        If FormatParser.IsIdentifierChar(Mid(name, pos, 1), 0) = 0 Then
                            ' Each invalid character after the first is replaced in place with the
                            ' same substitute, so the length of the name stays the same.
                            Mid(name, pos, 1) = StringTable.ReadString(78470)
                            changeState = 1
                        End If
                    Next pos
                End If
            Else
                ' An empty name gets a fixed text followed by the column number. The character
                ' checks are skipped for it in this pass.
                name = StringTable.ReadString(2922) & Trim(CStr(column))
                changeState = 1
            End If
            If Not allowDuplicates Then
                upperName = UCase(name)
                For k = 1 To columnCount
                    ' The comparison ignores case only because upperNames is expected to hold
                    ' upper-case names, as UpdateVariableCell stores them.
                    If upperName = upperNames(k) And k <> column Then
                        name = name & StringTable.ReadString(295249)
                        changeState = 2
                        Exit For
                    End If
                Next k
            End If
            ' After a suffix is appended, changeState is set back to 1 and the loop runs again,
            ' checking the longer name against the other columns.
            If changeState <> 2 Then Exit Do
            changeState = 1
        Loop
        If changeState And notify Then
            ' GrdFrmLoadedFlag is cleared only while the changed name is written back to the
            ' sheet, and its earlier value is then restored.
            wasLoaded = AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag
            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = False
            Call HandleSheetAction(name, AppEnums.SettingKey.Zero, column)
            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = wasLoaded
        End If
    End Sub
    ''' <summary>
    ''' SettingKey.Minus1 applies every field from Name to GroupBy, and Minus2 applies the same
    ''' fields except Name. Neither applies Filter or AdvancedFilter. Any exception is caught and
    ''' discarded, so a failure silently stops the rest of the calls.
    ''' </summary>
    Public Sub ApplyVarInfoField(key As AppEnums.SettingKey, column As Integer, ByRef varInfo As AppEnums.VarInfoType)
        Try
            Select Case key
                Case AppEnums.SettingKey.Minus1
                    Call HandleSheetAction(varInfo.Name, AppEnums.SettingKey.Zero, column)
                    Call HandleSheetAction(varInfo.Label, AppEnums.SettingKey.One, column)
                    Call HandleSheetAction(varInfo.DataType, AppEnums.SettingKey.Two, column)
                    Call HandleSheetAction(varInfo.Format, AppEnums.SettingKey.Three, column)
                    Call HandleSheetAction(varInfo.ValueLabel, AppEnums.SettingKey.Four, column)
                    Call HandleSheetAction(varInfo.ValueOrder, AppEnums.SettingKey.Five, column)
                    Call HandleSheetAction(varInfo.Transform, AppEnums.SettingKey.Six, column)
                    Call HandleSheetAction(varInfo.Note, AppEnums.SettingKey.Seven, column)
                    Call HandleSheetAction(varInfo.GroupBy, AppEnums.SettingKey.Eight, column)
                Case AppEnums.SettingKey.Minus2
                    Call HandleSheetAction(varInfo.Label, AppEnums.SettingKey.One, column)
                    Call HandleSheetAction(varInfo.DataType, AppEnums.SettingKey.Two, column)
                    Call HandleSheetAction(varInfo.Format, AppEnums.SettingKey.Three, column)
                    Call HandleSheetAction(varInfo.ValueLabel, AppEnums.SettingKey.Four, column)
                    Call HandleSheetAction(varInfo.ValueOrder, AppEnums.SettingKey.Five, column)
                    Call HandleSheetAction(varInfo.Transform, AppEnums.SettingKey.Six, column)
                    Call HandleSheetAction(varInfo.Note, AppEnums.SettingKey.Seven, column)
                    Call HandleSheetAction(varInfo.GroupBy, AppEnums.SettingKey.Eight, column)
                Case AppEnums.SettingKey.Zero
                    Call HandleSheetAction(varInfo.Name, AppEnums.SettingKey.Zero, column)
                Case AppEnums.SettingKey.One
                    Call HandleSheetAction(varInfo.Label, AppEnums.SettingKey.One, column)
                Case AppEnums.SettingKey.Two
                    Call HandleSheetAction(varInfo.DataType, AppEnums.SettingKey.Two, column)
                Case AppEnums.SettingKey.Three
                    Call HandleSheetAction(varInfo.Format, AppEnums.SettingKey.Three, column)
                Case AppEnums.SettingKey.Four
                    Call HandleSheetAction(varInfo.ValueLabel, AppEnums.SettingKey.Four, column)
                Case AppEnums.SettingKey.Five
                    Call HandleSheetAction(varInfo.ValueOrder, AppEnums.SettingKey.Five, column)
                Case AppEnums.SettingKey.Six
                    Call HandleSheetAction(varInfo.Transform, AppEnums.SettingKey.Six, column)
                Case AppEnums.SettingKey.Seven
                    Call HandleSheetAction(varInfo.Note, AppEnums.SettingKey.Seven, column)
                Case AppEnums.SettingKey.Eight
                    Call HandleSheetAction(varInfo.GroupBy, AppEnums.SettingKey.Eight, column)
                Case AppEnums.SettingKey.Nine
                    Call HandleSheetAction(varInfo.Filter, AppEnums.SettingKey.Nine, column)
                Case AppEnums.SettingKey.Ten
                    ' AdvancedFilter is always applied with column 1, whatever column was passed
                    ' in.
                    Call HandleSheetAction(varInfo.AdvancedFilter, AppEnums.SettingKey.Ten, 1)
            End Select
        Catch ex As System.Exception
        End Try
    End Sub
End Module
End Namespace
