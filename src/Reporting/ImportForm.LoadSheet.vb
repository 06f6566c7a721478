' Reads the variable dictionary of one sheet or member of a source file through the native import
' library, and appends each variable's name and label to the form's column list. It opens an
' environment and the input file, selects the page or member, reads the dictionary, and then fills
' the `_columnInfos` entries that follow the existing `_columnCount`. Failures set `HasError`.
' After the Try block, flags ensure that only what was actually opened gets closed.
Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' `sheetNumber` is 1-based and becomes a zero-based page or member index. Columns accumulate
    ''' across calls because `_columnCount` only grows.
    ''' </summary>
    Private Sub LoadSheet(ByVal sheetNumber As Integer)
        Dim envHandle As Integer
        Dim envOpened As Integer
        Dim errorText As String
        Dim varIndex As Integer
        Dim labelText As String
        Dim nameText As String
        Dim selectResult As Integer
        Dim columnIndex As Integer
        Dim textLength As Integer
        Dim errorResult As Integer
        Dim varCount As Integer
        Dim filesOpened As Integer

        Dim buffer(255) As Byte
        Dim startRow As Integer
        Dim varNumber As Integer

        Try

            envOpened = 0
            envHandle = StatTransferNative.ST_OpenEnvironment()
            ' The flag is set only after `ST_OpenEnvironment` returns, so an exception there skips
            ' the final close.
            envOpened = 1
            Me.SetStatusText(_statusPrefix & StringTable.ReadString(438826))

            filesOpened = 0
            ' A return of -1 means the open failed. `Exit Try` still reaches the cleanup, but
            ' `filesOpened` stays 0, so no file close is attempted.
            If StatTransferNative.ST_OpenInputFile(envHandle, SourceFile.Type, StatTransferNative.GetUtf8Bytes(_filePath)) = -1 Then
                errorText = Space(255)
                errorResult = StatTransferNative.ST_CopyErrorMsg(envHandle, errorText)
                errorText = SeriesModule.TrimSurroundingChars(errorText)
                Windows.Forms.Cursor.Current = Cursors.Default
                If Len(errorText) > 0 Then
                    MsgBox(errorText)
                Else
                    MsgBox(StringTable.ReadString(438652))
                End If
                HasError = True
                Exit Try
            End If

            filesOpened = 1

            ' Files with sheets select a page by zero-based number. Other files select a member by
            ' name, and only when `_pageIndex` is above 1.
            If SourceFile.HasSheets Then
                textLength = StatTransferNative.ST_SetWksPage(envHandle, sheetNumber - 1)
            ElseIf _pageIndex > 1 Then
                textLength = StatTransferNative.ST_SetMember(envHandle, _columnNames(sheetNumber - 1))
            End If

            startRow = StatTransferNative.ST_GetWksStartRow(envHandle)
            StatTransferNative.ST_SetWksUseNullCol(envHandle, 1)
            StatTransferNative.ST_SetWksMinStrWidth(envHandle, 255)
            ' The return value is the variable count. Zero or a negative value adds no columns.
            varCount = StatTransferNative.ST_ReadDict(envHandle)
            If varCount > 0 Then
                ' `columnIndex` is incremented before each write. With 3 existing columns and 2
                ' variables, entries 4 and 5 are filled, and `ReDim` to `_columnCount` keeps index
                ' 5 valid.
                columnIndex = _columnCount
                _columnCount = _columnCount + varCount
                ReDim Preserve _columnInfos(_columnCount)
                For varNumber = 1 To varCount
                    ' Status is refreshed on every 20th variable only.
                    If varNumber Mod 20 = 0 Then
                        Me.SetStatusText(_statusPrefix & StringTable.ReadString(438867) & varNumber)
                    End If
                    varIndex = varNumber - 1
                    selectResult = StatTransferNative.ST_SetVarSelect(envHandle, varIndex, 1)
                    ' The buffer is recreated on each pass, so bytes from a longer earlier name
                    ' cannot leak into this one.
                    ReDim buffer(255)
                    textLength = StatTransferNative.ST_CopyVarName(envHandle, varIndex, buffer)
                    nameText = StatTransferNative.GetStringFromUtf8(buffer)
                    nameText = SeriesModule.TrimSurroundingChars(nameText)
                    nameText = Replace(nameText, StringTable.ReadString(50523), StringTable.ReadString(78470), 1, -1, vbBinaryCompare)
                    columnIndex = columnIndex + 1
                    If textLength > 0 Then
                        _columnInfos(columnIndex).Name2 = Trim(Microsoft.VisualBasic.Left(nameText, textLength))
                        ' A name equal to the string-table prefix plus the 1-based variable number
                        ' is renumbered by overall column. For example, variable 3 after 4
                        ' existing columns becomes prefix plus 7. Any other name marks the file as
                        ' having a header row.
                        If UCase(_columnInfos(columnIndex).Name2) = StringTable.ReadString(2922) & varNumber Then
                            _columnInfos(columnIndex).Name2 = StringTable.ReadString(2922) & columnIndex
                        Else
                            _hasHeaderRow2 = True
                        End If
                    Else
                        _columnInfos(columnIndex).Name2 = StringTable.ReadString(2922) & columnIndex
                    End If
                    ' Labels get a larger 32001-byte buffer than names.
                    ReDim buffer(32000)
                    textLength = StatTransferNative.ST_CopyVarLabel(envHandle, varIndex, buffer)
                    If textLength > 0 Then
                        labelText = StatTransferNative.GetStringFromUtf8(buffer)
                        labelText = SeriesModule.TrimSurroundingChars(labelText)
                        _columnInfos(columnIndex).Caption = Trim(Microsoft.VisualBasic.Left(labelText, textLength))
                    Else
                        _columnInfos(columnIndex).Caption = ""
                    End If
                Next
            End If

        Catch ex As Exception
            HasError = True
        End Try

        ' This cleanup runs whether the Try block completed, exited early, or threw.
        If filesOpened = 1 Then
            If StatTransferNative.ST_CloseFiles(envHandle) = -1 Then
                HasError = True
                Windows.Forms.Cursor.Current = Cursors.Default
                MsgBox(GlobalSettings.UpdateMessages(485))
            End If
        End If
        If envOpened = 1 Then
            StatTransferNative.ST_CloseEnvironment(envHandle)
            envOpened = 0
        End If
    End Sub

End Class
End Namespace
