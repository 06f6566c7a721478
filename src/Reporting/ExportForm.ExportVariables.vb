' Writes one output file through the StatTransferNative environment: either a listing of the
' selected variables (PageNo 0) or one page of data rows of up to 255 columns. It opens an
' environment, declares the column dictionary, sets the title parameters, opens the file and
' writes records, then closes the files and the environment in that order. Entries of _variables
' past _variableCount are secondary columns, written in value/label pairs. The shared LabelOffset
' field is advanced by the page that reaches the last variable, so later pages continue the label
' columns where earlier ones stopped. Failures set HasFailed rather than throwing.
Namespace Reporting
Partial Class ExportForm
    Inherits System.Windows.Forms.Form



    '-------------------------------------------------------------------------------------------------------------------
    'Export the variable list (PageNo = 0) or one page of up to 255 data columns to the output file.

    Private Sub ExportVariables(ByVal OutputName As String, ByRef PageNo As Integer)

        ' Starts at zero as a VB local and numbers the continuation rows written into the variable
        ' list.
        Dim ContinueCount As Integer
        Dim Env As Integer
        Dim EnvOpen As Integer
        Dim FirstVar As Integer
        Dim LastVar As Integer
        Dim FilesOpen As Integer
        ' Number of value-label lists already written on earlier pages; each row restarts its pair
        ' walk from here.
        Dim StartLabelList As Integer
        ' Flips on every label column and is not reset per row; label columns always come in
        ' pairs, so it is False again at the end of each row.
        Dim IsValueColumn As Boolean
        Dim TempValueType As Values.ValueType
        Dim TempVar As AppEnums.VarInfoType
        Dim ErrMessage As String
        Dim TempValue As Object
        Dim TempLen As Integer
        Dim ParmNote1 As Integer
        Dim VarStyle As Values.ProcessingOption
        Dim ReturnVal As Integer
        Dim VarLevel As Integer
        Dim ParmNote2 As Integer
        Dim BlankStr As String
        Dim ParmTitle As Integer
        Dim ParmGroup As Integer
        Dim ColNum As Integer
        Dim ErrLen As Integer
        Dim NumCols As Integer
        Dim TempStr As String
        Dim LabelList As Integer
        Dim VarNo As Integer
        Dim k As Integer
        Dim VarIndex As Integer
        Dim ParmCol As Integer
        Dim PairNo As Integer
        Dim PairItem As Integer
        Dim RowNo As Integer

        ' Active grid form; its PreviewSheet supplies the widths and cell values for the variable
        ' list.
        Dim doc As ZENDEZO.GrdFrm

        Try
            doc = AppHost.Forms.GetActiveForm()

            EnvOpen = 0
            Env = StatTransferNative.ST_OpenEnvironment()
            StatTransferNative.ST_SetWksNoVnames(Env, 1)
            StatTransferNative.ST_SetOption(Env, 102, 0, GlobalSettings.ReportSubtitle & StringTable.ReadString(387740))

            If PageNo = 0 Then
                NumCols = 11
            Else
                ' Pages are 255 columns wide: page 2 starts at variable 256, and with 300
                ' variables LastVar = Min(300, 510) = 300 and NumCols = 45.
                FirstVar = 255 * (PageNo - 1) + 1
                LastVar = SpecialFunctions.Min(_variableCount, FirstVar + 254)
                NumCols = LastVar - FirstVar + 1

                ' Only the page that reaches the last variable gets secondary label columns
                ' appended, continuing from the shared LabelOffset.
                If SecondaryCount > 0 And LastVar = _variableCount Then
                    StartLabelList = CInt(LabelOffset / 2)
                    ' When FirstVar is already past the last variable, NumCols came out zero or
                    ' negative; the page then holds only label columns starting after those
                    ' already exported, with LastVar one short so the loop below grows it from
                    ' nothing.
                    If NumCols < 0 Then NumCols = 0
                    If FirstVar > LastVar Then FirstVar = _variableCount + LabelOffset + 1
                    If LastVar < FirstVar Then LastVar = FirstVar - 1

                    ' Adds one value/label pair per pass while the page has at most 253 columns,
                    ' so a pair is never split and the page never exceeds 255. E.g. 45 columns,
                    ' SecondaryCount 6 and LabelOffset 0 give LastVar 306, NumCols 51 and
                    ' LabelOffset 6, which persists for the next call.
                    Do Until NumCols > 253 Or LabelOffset = SecondaryCount
                        LastVar = LastVar + 2
                        NumCols = NumCols + 2
                        LabelOffset = LabelOffset + 2
                    Loop
                End If
            End If

            ' The dictionary size must match the AddUserVar calls below: 11 for the list, NumCols
            ' for a data page.
            ReturnVal = StatTransferNative.ST_InitUserDict(Env, NumCols)
            EnvOpen = 1

            If PageNo = 0 Then
                TempStr = StringTable.ReadString(387805)

                ' Sized from the preview sheet's row count; indexes up to 6 are written, so a
                ' sheet with fewer than 7 rows raises an exception that the Catch turns into
                ' HasFailed.
                Dim ColWidths((doc.PreviewSheet.RowCount) - 1) As Integer

                ColWidths(0) = 9
                ColWidths(1) = 9
                ColWidths(6) = 17
                ColWidths(3) = 13
                ColWidths(2) = 13
                ColWidths(4) = 40

                ' Widths start from the fixed minimums above and grow to the longest text found
                ' for each column.
                For ColNum = 0 To (doc.PreviewSheet.RowCount - 1)

                    Select Case ColNum
                        Case 0
                            ' Names are measured across secondary entries too, since their names
                            ' are also listed in column 0.
                            For k = 1 To (_variableCount + SecondaryCount)
                                TempLen = Len(_variables(k).Name2)
                                If TempLen > ColWidths(ColNum) Then ColWidths(ColNum) = TempLen
                            Next k
                        Case 4
                            For k = 1 To (_variableCount)
                                TempLen = Len(_variables(k).Tooltip)
                                If TempLen > ColWidths(ColNum) Then ColWidths(ColNum) = TempLen
                            Next k

                        Case 1 To 3, 6
                            For k = 1 To (_variableCount)
                                ' Sheet row ColNum + 1 is read for each selected variable, located
                                ' through its entry in SelectedVars.
                                TempLen = Len(ProcDataHelpers.GetCellValue(doc.PreviewSheet, ColNum + 1, GlobalSettings.CurrentDataSetInfo.SelectedVars(k)))
                                If TempLen > ColWidths(ColNum) Then ColWidths(ColNum) = TempLen
                            Next k
                    End Select

                Next ColNum

                ' Output order differs from the width indexes: output column 2 takes width 6,
                ' column 4 width 2 and column 5 width 4. Columns 4 and 10 get type code 1, the
                ' rest 2, and columns 6 to 10 get width 0.
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 0, "", 2, ColWidths(0), 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 1, "", 2, ColWidths(1), 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 2, "", 2, ColWidths(6), 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 3, "", 2, ColWidths(3), 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 4, "", 1, ColWidths(2), 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 5, "", 2, ColWidths(4), 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 6, "", 2, 0, 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 7, "", 2, 0, 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 8, "", 2, 0, 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 9, "", 2, 0, 0)
                ReturnVal = StatTransferNative.ST_AddUserVar(Env, 10, "", 1, 0, 0)
            Else
                TempStr = StringTable.ReadString(201744)
                ColNum = 0

                ' Each data column is declared with the variable's Style as its type code and its
                ' Level as its width.
                For VarIndex = FirstVar To LastVar
                    ColNum = ColNum + 1
                    VarLevel = _variables(VarIndex).Level
                    VarStyle = _variables(VarIndex).Style
                    ReturnVal = StatTransferNative.ST_AddUserVar(Env, ColNum - 1, "", CInt(VarStyle), VarLevel, 0)
                Next VarIndex
            End If

            ' Stays 0 until the output file opens, so cleanup closes files only when one was
            ' opened.
            FilesOpen = 0
            ParmGroup = 2
            ParmTitle = 5
            ParmNote1 = 4
            ParmNote2 = 3
            BlankStr = ""
            ' The title goes into group 2 parameter 5 and both note parameters are cleared.
            ReturnVal = StatTransferNative.ST_DBSetParm(Env, ParmGroup, ParmTitle, TempStr)
            ReturnVal = StatTransferNative.ST_DBSetParm(Env, ParmGroup, ParmNote1, BlankStr)
            ReturnVal = StatTransferNative.ST_DBSetParm(Env, ParmGroup, ParmNote2, BlankStr)

            ' Output type 48 with the path passed as UTF-8 bytes; a negative result means the file
            ' could not be opened.
            If StatTransferNative.ST_OpenOutFile(Env, 48, StatTransferNative.GetUtf8Bytes(OutputName)) < 0 Then
                ' The native call copies into a preallocated 255-character buffer, so the padding
                ' is trimmed before checking whether any message came back.
                ErrMessage = Space(255)
                ErrLen = StatTransferNative.ST_CopyErrorMsg(Env, ErrMessage)
                ErrMessage = Trim(ErrMessage)
                Cursor.Current = Cursors.Default
                If Len(ErrMessage) > 0 Then
                    MsgBox(ErrMessage, MsgBoxStyle.OkOnly)
                Else
                    MsgBox(StringTable.ReadString(387832), MsgBoxStyle.OkOnly)
                End If
                HasFailed = True
                ' Skips all writing but still runs the environment cleanup after the Try block.
                Exit Try
            End If

            FilesOpen = 1
            ColNum = 0

            If PageNo = 0 Then
                TempValueType.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

                For VarIndex = 1 To _variableCount
                    VarNo = GlobalSettings.CurrentDataSetInfo.SelectedVars(VarIndex)

                    ' Status updates every 100 variables and on the last one.
                    If VarIndex Mod 100 = 0 Or VarIndex = _variableCount Then
                        ProcDataHelpers.SetStatusMessage(StringTable.ReadString(387899) & CStr(VarIndex), True, True)
                    End If

                    ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, VarNo, TempVar)

                    ' In VB a string compared with Nothing also matches an empty string, so empty
                    ' names are written as missing too; the same holds for the columns below.
                    If TempVar.Name <> Nothing Then
                        StatTransferNative.SetVariableFromString(Env, 0, TempVar.Name)
                    Else
                        StatTransferNative.SetVariableFromString(Env, 0, "")
                        StatTransferNative.ST_SetVarMissing(Env, 0)
                    End If

                    If TempVar.Label <> Nothing Then
                        StatTransferNative.SetVariableFromString(Env, 1, TempVar.Label)
                    Else
                        StatTransferNative.SetVariableFromString(Env, 1, "")
                        StatTransferNative.ST_SetVarMissing(Env, 1)
                    End If

                    If TempVar.Transform <> Nothing Then
                        StatTransferNative.SetVariableFromString(Env, 2, TempVar.Transform)
                    Else
                        StatTransferNative.SetVariableFromString(Env, 2, "")
                        StatTransferNative.ST_SetVarMissing(Env, 2)
                    End If

                    If TempVar.Format <> Nothing Then
                        StatTransferNative.SetVariableFromString(Env, 3, TempVar.Format)
                    Else
                        StatTransferNative.SetVariableFromString(Env, 3, "")
                        StatTransferNative.ST_SetVarMissing(Env, 3)
                    End If

                    ' Column 4 holds 0 only for secondary-kind variables; every other variable
                    ' leaves it missing.
                    If TempVar.DataType = Values.DataKind.Secondary Then
                        StatTransferNative.ST_SetVarDouble(Env, 4, 0)
                    Else
                        StatTransferNative.SetVariableFromString(Env, 4, "")
                        StatTransferNative.ST_SetVarMissing(Env, 4)
                    End If

                    ' The test is on ValueLabel but the text written is the variable's Tooltip,
                    ' the same value measured for width index 4.
                    If TempVar.ValueLabel <> Nothing Then
                        StatTransferNative.SetVariableFromString(Env, 5, _variables(VarIndex).Tooltip)
                    Else
                        StatTransferNative.SetVariableFromString(Env, 5, "")
                        StatTransferNative.ST_SetVarMissing(Env, 5)
                    End If

                    ' The weight is written only on the first record.
                    If VarIndex = 1 Then
                        StatTransferNative.SetVariableFromString(Env, 10, CStr(WeightValue))
                    Else
                        StatTransferNative.SetVariableFromString(Env, 10, "")
                        StatTransferNative.ST_SetVarMissing(Env, 10)
                    End If

                    ReturnVal = StatTransferNative.ST_WriteRecord(Env)

                    ' After every 255 entries a continuation row is inserted, matching the
                    ' 255-column page size of the data export; its name column carries a counter
                    ' and columns 1 to 5 are set missing.
                    ColNum = ColNum + 1
                    If ColNum = 255 Then
                        ColNum = 0
                        ContinueCount = ContinueCount + 1
                        StatTransferNative.SetVariableFromString(Env, 0, StringTable.ReadString(387940) & CStr(ContinueCount))
                        For ParmCol = 2 To 6
                            StatTransferNative.SetVariableFromString(Env, ParmCol - 1, "")
                            StatTransferNative.ST_SetVarMissing(Env, ParmCol - 1)
                        Next ParmCol
                        ReturnVal = StatTransferNative.ST_WriteRecord(Env)
                    End If
                Next VarIndex

                ' Secondary entries follow in pairs; PairNo steps by 2 and PairItem covers both
                ' members.
                For PairNo = 1 To SecondaryCount Step 2
                    ' A pair must not straddle a 255 boundary, mirroring the page loop that stops
                    ' above 253: at ColNum 254 two continuation rows are written and at 255 one,
                    ' bringing ColNum to 256 before it resets to 0.
                    If ColNum >= 254 Then
                        Do While ColNum < 256
                            ContinueCount = ContinueCount + 1
                            StatTransferNative.SetVariableFromString(Env, 0, StringTable.ReadString(387940) & CStr(ContinueCount))
                            For ParmCol = 2 To 6
                                StatTransferNative.SetVariableFromString(Env, ParmCol - 1, "")
                                StatTransferNative.ST_SetVarMissing(Env, ParmCol - 1)
                            Next ParmCol
                            ReturnVal = StatTransferNative.ST_WriteRecord(Env)
                            ColNum = ColNum + 1
                        Loop
                        ColNum = 0
                    End If

                    For PairItem = 0 To 1
                        ' With PairNo 3 this reads entries _variableCount + 3 and _variableCount +
                        ' 4.
                        StatTransferNative.SetVariableFromString(Env, 0, _variables(_variableCount + PairNo + PairItem).Name2)
                        StatTransferNative.SetVariableFromString(Env, 1, "")
                        StatTransferNative.ST_SetVarMissing(Env, 1)
                        StatTransferNative.SetVariableFromString(Env, 2, "")
                        StatTransferNative.ST_SetVarMissing(Env, 2)
                        StatTransferNative.SetVariableFromString(Env, 3, "")
                        StatTransferNative.ST_SetVarMissing(Env, 3)
                        ' Column 4 gets a fixed text from the string table instead of the numeric
                        ' 0 used for secondary-kind variables above.
                        StatTransferNative.SetVariableFromString(Env, 4, StringTable.ReadString(28409))
                        StatTransferNative.SetVariableFromString(Env, 5, "")
                        StatTransferNative.ST_SetVarMissing(Env, 5)
                        ReturnVal = StatTransferNative.ST_WriteRecord(Env)
                        ColNum = ColNum + 1
                    Next PairItem
                Next PairNo
            Else
                TempValueType.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

                For RowNo = 1 To RowCount
                    ' Status updates every 1000 rows and on the last row.
                    If RowNo Mod 1000 = 0 Or RowNo = RowCount Then
                        ProcDataHelpers.SetStatusMessage(StringTable.ReadString(387961) & CStr(RowNo), True, True)
                    End If

                    ' Rows rejected by the range filter produce no record, so the file may hold
                    ' fewer rows than RowCount.
                    If FilterEvaluator.IsRowAllowedByRangeFilter(RowNo) Then
                        TempValueType.Row = RowNo
                        ColNum = 0
                        ' Each row restarts the label walk after the lists used by earlier pages.
                        LabelList = StartLabelList

                        For VarIndex = FirstVar To LastVar
                            ColNum = ColNum + 1

                            ' Columns up to _variableCount read the sheet through the variable's
                            ' Sequence; later columns come from value-label lists.
                            If VarIndex <= _variableCount Then
                                TempValueType.VarNo = _variables(VarIndex).Sequence
                                TempValue = ProcDataHelpers.GetSheetValue(TempValueType)
                            Else
                                TempValueType.IsMissing = False
                                ' The first column of a pair moves to the next list and takes its
                                ' values; the second takes the same list's labels. E.g.
                                ' StartLabelList 3 makes the first pair read list 4.
                                If Not IsValueColumn Then
                                    LabelList = LabelList + 1
                                    IsValueColumn = True
                                Else
                                    IsValueColumn = False
                                End If

                                ' Lists shorter than the row count leave empty strings in the
                                ' later rows.
                                If RowNo <= _valueLabelLists(LabelList).NumValueLabels Then
                                    If IsValueColumn Then
                                        TempValue = _valueLabelLists(LabelList).Values(RowNo)
                                    Else
                                        TempValue = _valueLabelLists(LabelList).Labels(RowNo)
                                    End If
                                Else
                                    TempValue = ""
                                End If
                            End If

                            ' Tertiary style columns are written as doubles, so their value must
                            ' convert with CDbl; other columns are written as text.
                            If Not TempValueType.IsMissing Then
                                If _variables(VarIndex).Style = Values.ProcessingOption.Tertiary Then
                                    StatTransferNative.ST_SetVarDouble(Env, ColNum - 1, CDbl(TempValue))
                                Else
                                    StatTransferNative.SetVariableFromString(Env, ColNum - 1, CStr(TempValue))
                                End If
                            Else
                                StatTransferNative.SetVariableFromString(Env, ColNum - 1, "")
                                StatTransferNative.ST_SetVarMissing(Env, ColNum - 1)
                            End If
                        Next VarIndex

                        ReturnVal = StatTransferNative.ST_WriteRecord(Env)
                    End If
                Next RowNo
            End If

            doc = Nothing

        Catch ex As Exception
            HasFailed = True
        End Try

        ' Files are closed before the environment; a -1 from closing marks the export failed.
        If FilesOpen = 1 Then
            If StatTransferNative.ST_CloseFiles(Env) = -1 Then
                HasFailed = True
                MsgBox(GlobalSettings.UpdateMessages(485), MsgBoxStyle.OkOnly)
            End If
        End If

        ' The environment is closed only once its dictionary was initialised.
        If EnvOpen = 1 Then
            StatTransferNative.ST_CloseEnvironment(Env)
            EnvOpen = 0
        End If

    End Sub


End Class
End Namespace
