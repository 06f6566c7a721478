' Moves variable metadata between the active form's variable sheet, its data sheet and the native
' ST_ import calls, with GlobalSettings.FirstRowIndex used as the variable count throughout.
' BuildValueLabels marks names in the variable sheet and fills the current value-label list from
' pairs of data columns. ParseVariableTransforms sends transforms with a matching six-character
' prefix through ParseRecord, writes back non-empty results and records the converted variable
' numbers in _encodingName. WriteVariableInfo stores one variable's fields under SettingKey codes,
' and LoadFileItems opens the source file and lists its members or worksheets that hold variables.
Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form
    Private Sub BuildValueLabels()
        Dim label As String
        Dim cols() As Integer
        Dim r As Integer
        Dim k As Integer
        Dim j As Integer
        Dim i As Integer
        Dim count As Integer
        ' Index 0 is left at zero and never filled, so after sorting it acts as a sentinel that
        ' differs from every real column number, which starts at 1.
        ReDim cols(GlobalSettings.FirstRowIndex)
        count = 0
        For i = 1 To GlobalSettings.FirstRowIndex
            ' The read uses (5, i) while the write below uses (4, i - 1), one lower on both axes;
            ' the two indexes must stay in step if either call changes.
            label = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().VariableSheet(), 5, i)
            If label <> "" Then
                If InStr(label, StringTable.ReadString(201514)) Then
                    AppHost.Forms.GetActiveForm().VariableSheet().SetValue(4, i - 1, StringTable.ReadString(438580) + label + StringTable.ReadString(37224))
                Else
                    ' Only the first matching row name is recorded; a label matching none still
                    ' gets its sheet text but adds no column.
                    For j = 1 To GlobalSettings.FirstRowIndex
                        If UCase(label) = GlobalSettings.RowNames(j) Then
                            count = count + 1
                            cols(count) = j
                            Exit For
                        End If
                    Next
                    AppHost.Forms.GetActiveForm().VariableSheet().SetValue(4, i - 1, StringTable.ReadString(387714) + label + StringTable.ReadString(37224))
                End If
            End If
        Next i
        If count > 0 Then
            ' Trims the array to the sentinel plus the matches, so the sort covers exactly count
            ' elements starting at index 1.
            ReDim Preserve cols(count)
            Array.Sort(Of Integer)(cols, 1, count)
            For k = 1 To count
                ' Sorting brings duplicate matches together, so each column is handled once. For
                ' example, matches 3, 1, 3 sort to 0, 1, 3, 3, and only columns 1 and 3 are
                ' processed.
                If cols(k) <> cols(k - 1) Then
                    LabelFormatter.SetLastLabelName(GlobalSettings.ColumnNames(cols(k)))
                    Dim rowCount1 As Integer = AppHost.Forms.GetActiveForm().DataSheet().NonEmptyRowCount
                    i = ProcDataHelpers.FindLastFilledRow(cols(k), rowCount1)
                    Dim rowCount2 As Integer = AppHost.Forms.GetActiveForm().DataSheet().NonEmptyRowCount
                    j = ProcDataHelpers.FindLastFilledRow((cols(k) + 1), rowCount2)
                    ' The last filled row of the value column (i) and of the label column to its
                    ' right (j) are passed through MeasureWidth, and its result becomes the number
                    ' of entries.
                    i = SpecialFunctions.MeasureWidth(i, j)
                    Dim lists As AppEnums.ValueLabelListType() = AppHost.Forms.GetActiveForm().Database.ValueLabelLists
                    Dim listIndex As Integer = AppHost.Forms.GetActiveForm().Database.ValueLabelListIndex
                    ' Every processed column writes into the same list slot at
                    ' ValueLabelListIndex, so with several columns the last one's data is what
                    ' remains.
                    lists(listIndex).NumValueLabels = i
                    ReDim lists(listIndex).Values(i)
                    ReDim lists(listIndex).Labels(i)
                    For r = 1 To i
                        ' Entries are 1-based: row r of column cols(k) gives the value, and the
                        ' same row of the next column gives its label.
                        lists(listIndex).Values(r) = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().DataSheet(), r, cols(k))
                        lists(listIndex).Labels(r) = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().DataSheet(), r, cols(k) + 1)
                    Next r
                End If
            Next k
        End If
    End Sub
    Private Sub ParseVariableTransforms()
        Dim transform As String
        Dim newTransform As String
        Dim info As AppEnums.VarInfoType
        For varNo As Integer = 1 To GlobalSettings.FirstRowIndex
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Six, varNo, info)
            If info.Transform <> "" Then
                ' The original, not upper-cased, transform is passed on below; the upper-case copy
                ' is used only for the prefix test.
                AppHost.Forms.GetActiveForm().SetChanged(False, False)
                transform = UCase(info.Transform)
                If Microsoft.VisualBasic.Left(transform, 6) = StringTable.ReadString(438591) Then
                    'convert code to string
                    newTransform = ""
                    ParseRecord(info.Transform, newTransform)
                    If newTransform <> "" Then
                        'set new transform code
                        ProcDataHelpers.HandleSheetAction(newTransform, AppEnums.SettingKey.Six, varNo)
                        ' Builds a separator-joined list of converted variable numbers; for
                        ' example, converting variables 2 and 5 gives "2", separator, "5".
                        If _encodingName = "" Then _encodingName = CType(varNo, String) Else _encodingName = _encodingName + StringTable.ReadString(193492) + CType(varNo, String)
                    End If
                End If
            End If
        Next varNo
    End Sub
    Private Sub ParseRecord(ByVal source As String, ByRef result As String)
        'converts old-style coded transform into new-style
        Dim codeValue As Double
        Dim tail As String
        Dim errorText As String
        Dim topValue As Double
        Dim dotCount As Integer
        Dim hasLabels As Boolean
        Dim tokens() As Values.ValueType
        Dim nonEmptyRows, pos, firstRows, rowCount, nvv, thirdRows, row, loadResult As Integer
        Dim varCount As Integer = GlobalSettings.FirstRowIndex
        nonEmptyRows = ProcDataHelpers.GetNonEmptyRowCount()
        ' A source of 12 characters or fewer yields no result, and the caller then skips the
        ' write.
        If Len(source) <= 12 Then Exit Sub
        ' Drops the first seven characters and the final one. For example, with length 20,
        ' Mid(source, 8, 12) keeps characters 8 to 19.
        source = Trim(Mid(source, 8, Len(source) - 8))
        dotCount = 0
        topValue = -1
        ' Scans for the third separator character; the text after it must be numeric and becomes
        ' topValue, and the text before it is what gets tokenised.
        For pos = 2 To Len(source) - 1
            If Mid(source, pos, 1) = StringTable.ReadString(37484) Then
                dotCount = dotCount + 1
                If dotCount = 3 Then
                    tail = Microsoft.VisualBasic.Right(source, Len(source) - pos)
                    If IsNumeric(tail) Then
                        topValue = SpecialFunctions.ParseDouble(tail)
                    End If
                    source = Microsoft.VisualBasic.Left(source, pos - 1)
                    Exit For
                End If
            End If
        Next
        ' Continues only when the trailing number is exactly 0 or 1. If fewer than three
        ' separators were found, topValue stays at -1 and the method exits here.
        If topValue <> 1 And topValue <> 0 Then Exit Sub
        codeValue = topValue
        If dotCount <> 3 Then Exit Sub
        ReDim tokens(1)
        InputParser.ParseTokens(source, nvv, tokens, varCount, errorText)
        If errorText > "" Then Exit Sub
        ' Exactly three tokens are required: a target variable, a label variable and a value
        ' variable.
        If nvv <> 3 Then Exit Sub
        tokens(1).InternalType = ZENDEZO.Enums._InternalType.Text
        tokens(2).InternalType = ZENDEZO.Enums._InternalType.Text
        tokens(3).InternalType = ZENDEZO.Enums._InternalType.Text
        Dim codes() As Values.ValueType
        ReDim codes(2)
        codes(1) = tokens(2)
        codes(2) = tokens(3)
        ' The row count is the smaller of the last filled rows of the label and value variables,
        ' so every row read has both columns in range.
        firstRows = ProcDataHelpers.FindLastFilledRow(tokens(1).VarNo, nonEmptyRows)
        rowCount = ProcDataHelpers.FindLastFilledRow(tokens(2).VarNo, nonEmptyRows)
        thirdRows = ProcDataHelpers.FindLastFilledRow(tokens(3).VarNo, nonEmptyRows)
        If thirdRows < rowCount Then
            rowCount = thirdRows
        End If
        Dim pairs() As AppEnums.LabelPair
        ReDim pairs(rowCount)
        Dim rowValues() As Object
        ReDim rowValues(varCount)
        For row = 1 To rowCount
            ' LoadRowValuesOrBlank fills rowValues by variable number, which is why each pair is
            ' picked out with codes(n).VarNo rather than a position.
            ProcDataHelpers.LoadRowValuesOrBlank(row, 2, codes, rowValues, loadResult)
            pairs(row).Label25 = rowValues(codes(1).VarNo)
            pairs(row).Value = rowValues(codes(2).VarNo)
        Next
        ' Even with zero rows this assigns a non-empty result, so the caller still writes a
        ' transform for the variable.
        result = StringTable.ReadString(438604) & GlobalSettings.ColumnNames(tokens(1).VarNo) & Values.SecondaryText & StringTable.ReadString(50523)
        For row = 1 To rowCount
            ' Rows with an empty label add no pair text, but the separator after them is still
            ' appended while row < rowCount.
            If pairs(row).Label25 <> "" Then
                hasLabels = True
                ' Numeric labels and values are written bare; any other text is passed through
                ' ListSamples.Quote. An empty value gets a fixed placeholder string.
                If IsNumeric(pairs(row).Label25) Then
                    result = result + pairs(row).Label25
                Else
                    result = result + ListSamples.Quote(pairs(row).Label25, False)
                End If
                result = result + StringTable.ReadString(241810)
                If pairs(row).Value <> "" Then
                    If IsNumeric(pairs(row).Value) Then
                        result = result + pairs(row).Value
                    Else
                        result = result + ListSamples.Quote(pairs(row).Value, False)
                    End If
                Else
                    result = result + StringTable.ReadString(388165)
                End If
            End If
            If row < rowCount Then result = result + Values.PrimaryText & StringTable.ReadString(50523)
        Next
        ' The extra separator is added only when at least one labelled row was written, before the
        ' closing strings.
        result = result & IIf(hasLabels, Values.PrimaryText & StringTable.ReadString(50523), "") & StringTable.ReadString(438619)
        result = result & StringTable.ReadString(37224)
    End Sub
    Public Sub BuildNumberedNames(ByVal varName As String, ByVal maxIndex As Integer, ByRef names() As String)
        'make label array from variable name varName and integers 0 to maxIndex
        Dim prefix As String
        prefix = ""
        ' Searches from the end, so the prefix is the text before the last occurrence of the
        ' marker. If the marker is absent or is the first character, the prefix stays empty.
        For pos As Integer = Len(varName) To 1 Step -1
            If Mid(varName, pos, 1) = StringTable.ReadString(201514) Then
                If pos > 1 Then
                    prefix = Microsoft.VisualBasic.Left(varName, pos - 1)
                Else
                    prefix = ""
                End If
                Exit For
            End If
        Next
        ' Produces maxIndex + 1 names. For example, maxIndex 2 gives three entries that end in 0,
        ' 1 and 2.
        ReDim names(maxIndex)
        For i1 As Integer = 0 To maxIndex
            names(i1) = prefix & StringTable.ReadString(438644) & CType(i1, String)
        Next i1
        prefix = ""
    End Sub
    Public Sub WriteVariableInfo(ByVal varNo As Integer, ByRef info As StatTransferNative.NDBVarInfoType, ByVal isName As Boolean)
        Try
            ' In name mode only the name is written; every other field is written only when isName
            ' is False.
            If isName Then 'name
                ProcDataHelpers.HandleSheetAction(info.Name, AppEnums.SettingKey.Zero, varNo)
            Else
                ProcDataHelpers.HandleSheetAction(info.Label, AppEnums.SettingKey.One, varNo)
                If info.DataType = 2 Then
                    ' Because info is ByRef, this substitution also changes the caller's Format.
                    info.Format = Replace(info.Format, StringTable.ReadString(438649), StringTable.ReadString(306703))
                End If
                ProcDataHelpers.HandleSheetAction(info.Format, AppEnums.SettingKey.Three, varNo)
                ProcDataHelpers.HandleSheetAction(info.DataType, AppEnums.SettingKey.Two, varNo)
                ' Only data type 0 triggers ApplyColumnCellType for the column.
                If info.DataType = 0 Then ProcDataHelpers.ApplyColumnCellType(varNo, True)

                ProcDataHelpers.HandleSheetAction(info.ValueLabel, AppEnums.SettingKey.Four, varNo)
                ProcDataHelpers.HandleSheetAction(info.Transform, AppEnums.SettingKey.Six, varNo)
            End If
        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub LoadFileItems()
        'open databse, stack varnames,labels
        Dim tempText As String
        Dim buffer As String
        Dim status As Integer
        Dim envOpen As Integer
        Dim env As Integer
        Dim fileOpen As Integer = 0
        Dim i, itemCount As Integer
        Try
            fileOpen = 0
            envOpen = 0
            env = StatTransferNative.ST_OpenEnvironment()
            ' The open flags record what has to be closed after the Try block, which runs even
            ' after Exit Try or an exception.
            envOpen = 1
            fileOpen = 0
            If StatTransferNative.ST_OpenInputFile(env, CInt(SourceFile.Type), StatTransferNative.GetUtf8Bytes(_filePath)) = -1 Then
                buffer = Space(255)
                status = StatTransferNative.ST_CopyErrorMsg(env, buffer)
                buffer = Trim(buffer)
                Cursor.Current = Cursors.Default
                If Len(buffer) > 0 Then
                    MsgBox(buffer)
                Else
                    MsgBox(StringTable.ReadString(438652))
                End If
                HasError = True
                ' fileOpen is still 0 here, so ST_CloseFiles is skipped, but the environment is
                ' still closed.
                Exit Try
            End If
            fileOpen = 1
            ' With neither members nor sheets, a single item is probed without selecting a member
            ' or page.
            itemCount = 1
            _columnCount = 0
            If StatTransferNative.ST_FormatHasMembers(env) Then
                _pageIndex = StatTransferNative.ST_ReadMembers(env)
                If _pageIndex > 0 Then
                    ReDim _columnNames(_pageIndex - 1)
                    For i = 0 To _pageIndex - 1
                        buffer = Space(256)
                        status = StatTransferNative.ST_GetMemberName(env, i, buffer)
                        _columnNames(i) = SeriesModule.TrimSurroundingChars(buffer)
                        tempText = ""
                    Next
                    DirectCast(ChoiceList, RenlevoControls.ListBoxNC).SelectionMode = SelectionMode.One
                    itemCount = _pageIndex
                Else
                    Me.SourceFile.HasTables = False
                End If
            End If
            ' When the format also has members, the sheet list replaces _columnNames and
            ' itemCount, so worksheets take precedence.
            If Me.SourceFile.HasSheets Then
                _errorCount = StatTransferNative.ST_GetWksNPages(env)
                If _errorCount > 0 Then
                    ReDim _columnNames(_errorCount - 1)
                    For i = 0 To _errorCount - 1
                        buffer = Space(256)
                        status = StatTransferNative.ST_GetWksPageName(env, i, buffer)
                        _columnNames(i) = SeriesModule.TrimSurroundingChars(buffer)
                        tempText = ""
                    Next
                    DirectCast(ChoiceList, RenlevoControls.ListBoxNC).SelectionMode = SelectionMode.MultiExtended
                    itemCount = _errorCount
                Else
                    Me.SourceFile.HasSheets = False
                End If
            End If
            ReDim TableIndexes(itemCount)
            TableCount = 0
            For i = 1 To itemCount
                If Me.SourceFile.HasSheets Then
                    status = StatTransferNative.ST_SetWksPage(env, i - 1)
                ElseIf _pageIndex > 1 Then
                    status = StatTransferNative.ST_SetMember(env, _columnNames(i - 1))
                End If
                ' ST_ReadDict's result is treated as a variable count; only items with at least
                ' one variable are listed.
                Dim nv As Integer = StatTransferNative.ST_ReadDict(env)
                If nv > 0 Then
                    TableCount = TableCount + 1
                    ' TableIndexes is 1-based and maps each list position to the item's original
                    ' 1-based number. For example, if sheet 2 of 3 is empty, TableIndexes(1) = 1
                    ' and TableIndexes(2) = 3.
                    TableIndexes(TableCount) = i
                    DirectCast(ChoiceList, RenlevoControls.ListBoxNC).Items.Add(_columnNames(i - 1))
                End If
            Next
            If TableCount < 1 Then
                MsgBox(StringTable.ReadString(438717))
                HasError = True
                Exit Try
            End If
        Catch ex As System.Exception
            HasError = True
        End Try
        If fileOpen = 1 Then
            If StatTransferNative.ST_CloseFiles(env) = -1 Then
                HasError = True
                Cursor.Current = Cursors.Default
                MsgBox(GlobalSettings.UpdateMessages(485))
            End If
        End If
        ' The environment is closed whenever it was opened, including after an open failure or an
        ' exception.
        If envOpen = 1 Then StatTransferNative.ST_CloseEnvironment(env) : envOpen = 0
    End Sub
End Class
End Namespace
