' Copies the variables from startVar to endVar into one numbered output table through native ST_
' calls, one record per row that passes the range filter. The calls run in a fixed order: open the
' environment, declare one user variable per column, set the table parameters, load value labels,
' open the output file, write the records, close the files, then close the environment. The flags
' isOpen and filesOpen tell the cleanup after the Try block which of those steps have to be
' undone. Failures set HasFailed and show a message rather than raising to the caller.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ExportForm
    Inherits System.Windows.Forms.Form

    'this subroutine writes the output data to the database
    Private Sub WriteRange(ByVal startVar As Integer, ByVal endVar As Integer, Optional ByVal tableNumber As Integer = 1)

        Dim envHandle As Integer = 0
        Dim isOpen As Integer = 0
        Dim filesOpen As Integer = 0
        Dim cellValue As Values.ValueType
        Dim errorText As String
        Dim textValue As String
        Dim cellData As Object
        Dim labelParm As Integer
        Dim dataType As Values.ProcessingOption
        Dim result, fieldWidth, thirdParm As Integer
        Dim emptyText As String
        Dim tableNameParm, parmGroup, column, row, minWidth, errorResult As Integer
        ' The range is inclusive, so startVar 3 and endVar 7 give 5 columns; ST_InitUserDict is
        ' sized with this count before any ST_AddUserVar call.
        Dim varCount As Integer = endVar - startVar + 1
        Dim parmResult As Integer
        Dim tableName As String
        Dim varIndex, varIndex2 As Integer

        Try

            'open the output database
            isOpen = 0
            envHandle = StatTransferNative.ST_OpenEnvironment()
            result = StatTransferNative.ST_InitUserDict(envHandle, varCount)
            ' This flag is what lets the cleanup at the end close the environment even when a
            ' later step fails.
            isOpen = 1

            minWidth = FileSettings.MinTextFieldWidth
            column = 0
            For varIndex = startVar To endVar
                column += 1
                dataType = _variables(varIndex).Style
                ' Only the declared type changes for Access output; the data loop still selects on
                ' the original Style, so Tertiary values are still written as doubles.
                If FileSettings.Type = Values._FileList.Access And dataType = Values.ProcessingOption.Tertiary Then
                    dataType = Values.ProcessingOption.Secondary
                End If
                fieldWidth = SpecialFunctions.MeasureWidth(_variables(varIndex).Level, FileSettings.MinTextFieldWidth)
                ' column counts from 1 but native slots are zero-based, so the first variable in
                ' the range goes to slot 0; the data loop uses the same column - 1 mapping.
                result = StatTransferNative.ST_AddUserVar(envHandle, column - 1, _variables(varIndex).Name2, CInt(dataType), fieldWidth, 2)
            Next varIndex

            filesOpen = 0

            'insert the table name
            tableName = FileSettings.TableBaseName
            ' The configured base name is replaced when it is empty or equals that string-table
            ' entry; the table number is then appended, so base "Data" with tableNumber 2 gives
            ' "Data2".
            If tableName = StringTable.ReadString(65128) Or Len(tableName) < 1 Then
                tableName = FileSettings.Name(7)
            End If
            tableName &= CStr(tableNumber)

            parmGroup = 2
            tableNameParm = 5
            labelParm = 4
            thirdParm = 3
            emptyText = ""
            ' These parameters in group 2 are set before the output file is opened: index 5 takes
            ' the table name, and indexes 4 and 3 take empty strings.
            parmResult = StatTransferNative.ST_DBSetParm(envHandle, parmGroup, tableNameParm, tableName)
            parmResult = StatTransferNative.ST_DBSetParm(envHandle, parmGroup, labelParm, emptyText)
            parmResult = StatTransferNative.ST_DBSetParm(envHandle, parmGroup, thirdParm, emptyText)

            LoadValueLabels(envHandle)

            'open the output file
            If StatTransferNative.ST_OpenOutFile(envHandle, CInt(FileSettings.Type), StatTransferNative.GetUtf8Bytes(FileName)) < 0 Then

                ' A 255-space buffer is filled by ST_CopyErrorMsg and then trimmed; if nothing
                ' remains, a generic string-table message is shown instead.
                errorText = Space(255)
                errorResult = StatTransferNative.ST_CopyErrorMsg(envHandle, errorText)
                errorText = SeriesModule.TrimSurroundingChars(errorText)
                Cursor.Current = Cursors.Default

                'display warning message
                If Len(errorText) > 0 Then
                    Dim drMesgBoxResult As DialogResult = MessageBox.Show(errorText, StringTable.ReadString(387405), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim drMesgBoxResult As DialogResult = MessageBox.Show(StringTable.ReadString(387430), StringTable.ReadString(387405), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                HasFailed = True
                ' filesOpen is still 0 here, so the cleanup skips ST_CloseFiles but still closes
                ' the environment.
                Exit Try
            End If

            filesOpen = 1

            ' One cellValue is reused for every cell; only Row and VarNo change inside the loops.
            cellValue.InternalType = _InternalType.TextOrNumeric

            'write the data
            For row = 1 To RowCount

                ' Every row is counted, filtered or not, so with RowCount 2500 the status updates
                ' at 1000, 2000 and 2500.
                If row Mod 1000 = 0 Or row = RowCount Then
                    ProcDataHelpers.SetStatusMessage(GlobalSettings.UpdateMessages(573) & CStr(row), False, True)
                End If

                If FilterEvaluator.IsRowAllowedByRangeFilter(row) Then

                    'format the record
                    cellValue.Row = row

                    column = 0
                    For varIndex2 = startVar To endVar
                        column += 1
                        cellValue.VarNo = _variables(varIndex2).Sequence
                        cellData = ProcDataHelpers.GetSheetValue(cellValue)

                        'check to see if the cell is empty
                        If Not cellValue.IsMissing Then
                            'select case variable type and write data
                            Select Case _variables(varIndex2).Style

                                'write numeric data
                                Case Values.ProcessingOption.Primary, Values.ProcessingOption.Tertiary
                                    ' CDbl throws on a value it cannot convert; the outer Catch
                                    ' then sets HasFailed and the remaining rows are not written.
                                    Dim numericValue As Double = CDbl(cellData)
                                    StatTransferNative.ST_SetVarDouble(envHandle, column - 1, numericValue)

                                'Is textual data
                                Case Else
                                    textValue = CStr(cellData)
                                    StatTransferNative.SetVariableFromString(envHandle, column - 1, textValue)
                            End Select
                        Else
                            ' A missing cell of either type gets an empty string and is then
                            ' flagged as missing.
                            StatTransferNative.SetVariableFromString(envHandle, column - 1, "")
                            StatTransferNative.ST_SetVarMissing(envHandle, column - 1)
                        End If
                    Next varIndex2
                    ' Rows rejected by the range filter produce no record.
                    result = StatTransferNative.ST_WriteRecord(envHandle)
                End If
            Next row

        Catch ex As Exception
            HasFailed = True
        End Try

        'display appropriate error message if problem with opening or writing database
        If filesOpen = 1 Then
            ' A -1 result marks failure and shows a message even if every record was written.
            If StatTransferNative.ST_CloseFiles(envHandle) = -1 Then
                HasFailed = True
                Dim msgResult As MsgBoxResult = MsgBox(GlobalSettings.UpdateMessages(485), MsgBoxStyle.OkOnly, Nothing)
            End If
        End If

        'close the output database
        If isOpen = 1 Then
            ' The environment is closed last, after its files.
            StatTransferNative.ST_CloseEnvironment(envHandle)
            isOpen = 0
        End If

    End Sub
End Class
End Namespace
