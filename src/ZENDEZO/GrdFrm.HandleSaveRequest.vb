' Saves or exports the grid form's current data and asks the user whether unsaved work should be
' saved. ConfirmSaveChanges shows the prompt and, on Yes, hands off to HandleSaveRequest or
' TryAutoRecover. HandleSaveRequest uses the field _groupByActiveFlag as an abort marker across
' its steps and after its Try block. Both methods clear the same four view settings in
' GlobalSettings, _groupByDefinition and _exportOptions once a choice is made. CheckTempName
' separately makes a name distinct from the grid's row names by appending random letters.
Imports Reporting

Namespace ZENDEZO
Partial Public Class GrdFrm
    Inherits System.Windows.Forms.Form

    '-----------------------------------
    ' Saves or exports the current data file
    '-----------------------------------
    Friend Function HandleSaveRequest(ByVal action As AppEnums.ExportTarget) As Int16
        Try
            ' Reset first so a flag left set by an earlier call does not abort this one; it is
            ' read again after the dialog, after OpenDataFile and after SaveDataFile.
            _groupByActiveFlag = False
            Dim fileName As String

            ' User choices are made only in manual mode; in auto-save mode the stored ShowPrompt
            ' and export selections are kept as they are.
            If GlobalSettings.CurrentSheetSettings.AutoSaveMode = 0 Then
                ' Failed and Cancelled actions first show the subset dialog for columns and rows;
                ' ShowPrompt set to True records that its choices were accepted.
                If action = AppEnums.ExportTarget.Failed Or action = AppEnums.ExportTarget.Cancelled Then
                    Dim frm As New ExportSubsetFrm(action)

                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        GlobalSettings.CurrentDataSetInfo.ShowPrompt = True

                        GlobalSettings.CurrentDataSetInfo.ExportColumnSelection = frm._columnSelection
                        GlobalSettings.CurrentDataSetInfo.ExportRowSelection = frm._rowSelection
                    Else
                        ' Declining the dialog marks an abort; the form is disposed before the Try
                        ' is left, and the block after End Try then shows the abort status and
                        ' returns -1.
                        _groupByActiveFlag = True
                    End If

                    frm.Dispose()

                    If _groupByActiveFlag Then
                        Exit Try
                    End If
                Else
                    ' DO NOT delete this statement. It has an important role.
                    GlobalSettings.CurrentDataSetInfo.ShowPrompt = False

                    ' For Running and Completed, the prompt is cleared and both selections are
                    ' turned Off so no earlier subset choice carries into this save.
                    GlobalSettings.CurrentDataSetInfo.ExportColumnSelection = AppEnums.DefaultChoice.Off
                    GlobalSettings.CurrentDataSetInfo.ExportRowSelection = AppEnums.DefaultChoice.Off
                End If
            End If

            ' An accepted dialog with both selections still Off means no subset was chosen, so the
            ' action falls back to its full form: Failed becomes Running and Cancelled becomes
            ' Completed. For example, Cancelled with both Off is then handled as Completed
            ' everywhere below.
            If GlobalSettings.CurrentDataSetInfo.ShowPrompt AndAlso (GlobalSettings.CurrentDataSetInfo.ExportColumnSelection = AppEnums.DefaultChoice.Off And GlobalSettings.CurrentDataSetInfo.ExportRowSelection = AppEnums.DefaultChoice.Off) Then
                GlobalSettings.CurrentDataSetInfo.ShowPrompt = False

                If action = AppEnums.ExportTarget.Failed Then
                    action = AppEnums.ExportTarget.Running
                End If

                If action = AppEnums.ExportTarget.Cancelled Then
                    action = AppEnums.ExportTarget.Completed
                End If
            End If

            ' The status text reflects the action after that remapping.
            Select Case action
                Case AppEnums.ExportTarget.Running
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426558), False, False)
                Case AppEnums.ExportTarget.Completed
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426587), False, False)
                Case AppEnums.ExportTarget.Failed
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426622), False, False)
                Case AppEnums.ExportTarget.Cancelled
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426665), False, False)
            End Select

            ' 0 means success; the Catch replaces it with -2, and the abort block after End Try
            ' with -1.
            HandleSaveRequest = 0

            ' Manual mode saves to the first entry of the current file's Name array; auto-save
            ' mode uses the stored auto-save name, and OpenDataFile is skipped.
            If GlobalSettings.CurrentSheetSettings.AutoSaveMode = 0 Then
                fileName = GlobalSettings.CurrentFileInfoType.Name(0)
            Else
                fileName = GlobalSettings.CurrentSheetSettings.AutoSaveFileName
            End If

            If GlobalSettings.CurrentSheetSettings.AutoSaveMode = 0 Then
                ProcDataHelpers.OpenDataFile(fileName, _groupByActiveFlag, action, _currentFilePath)
            End If

            If _groupByActiveFlag Then
                Exit Try
            End If

            ' Any non-empty name goes on to be saved; an empty name skips to the line after this
            ' block, which marks an abort.
            If fileName > "" Then
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                SaveDataFile(fileName)

                ' A pending print after saving is raised as an error, sending control to the Catch
                ' so the result becomes -2 and an error box is shown.
                If _printPendingFlag Then
                    Err.Raise(0)
                End If

                If _groupByActiveFlag Then
                    Exit Try
                End If

                Select Case action
                    Case AppEnums.ExportTarget.Running
                        GlobalSettings.SelectedRowIndex = 0
                        GlobalSettings.ShowGridLines = False
                        _groupByDefinition.UseSavedFilter = False
                        _exportOptions.IsEmpty = False

                        ' The current header is copied into the backup before the backup is cloned
                        ' into CurrentFileInfoType, so the new current info keeps the current
                        ' header instead of the backup's older one.
                        _backupFile.Header = CType(GlobalSettings.CurrentFileInfoType.Header.Clone(), AppEnums.FileHeader)
                        GlobalSettings.CurrentFileInfoType = CType(_backupFile.Clone(), AppEnums.FileInfoType)

                        SaveFileMenu(GlobalSettings.CurrentFileInfoType.Name(0), "", 0)
                        UpdateWindowTitle()

                        CompatibilityFlag = 0

                        ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426714), False, False)
                        GlobalSettings.SelectedRowIndex = 0
                        GlobalSettings.ShowGridLines = False
                        _groupByDefinition.UseSavedFilter = False
                        _exportOptions.IsEmpty = False

                    ' Cancelled reaches this case only when a subset selection was on, since
                    ' otherwise it was remapped to Completed; the box quotes the backup's first
                    ' name.
                    Case AppEnums.ExportTarget.Completed, AppEnums.ExportTarget.Cancelled
                        ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426765), False, False)
                        MessageBox.Show(StringTable.ReadString(426820) & ListSamples.Quote(_backupFile.Name(0), False) & StringTable.ReadString(201514), StringTable.ReadString(426885), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)

                    ' Failed only records the backup's name in the file menu and leaves
                    ' CurrentFileInfoType unchanged.
                    Case AppEnums.ExportTarget.Failed
                        ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426714), False, False)
                        SaveFileMenu(_backupFile.Name(0), "", 0)

                End Select

                ' Leaving here skips the abort line below, so a completed save keeps the flag
                ' False.
                Exit Try
            End If

            _groupByActiveFlag = True

        Catch ex As Exception
            ' AutoSaveMode is reset to 0 so the next call runs in manual mode, and the wait cursor
            ' is cleared. If the abort flag was already set when the exception occurred, the block
            ' after End Try overwrites -2 with -1.
            HandleSaveRequest = -2
            GlobalSettings.CurrentSheetSettings.AutoSaveMode = 0
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            Select Case action
                Case AppEnums.ExportTarget.Running, AppEnums.ExportTarget.Failed
                    MessageBox.Show(StringTable.ReadString(426920), StringTable.ReadString(427052), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
                Case AppEnums.ExportTarget.Completed, AppEnums.ExportTarget.Cancelled
                    MessageBox.Show(StringTable.ReadString(427091), StringTable.ReadString(427233), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
            End Select
        End Try

        ' Reached after any abort: declined dialog, a flag set during opening or saving, or an
        ' empty file name.
        If _groupByActiveFlag Then
            Select Case action
                Case AppEnums.ExportTarget.Running, AppEnums.ExportTarget.Failed
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(427276), False, False)
                Case AppEnums.ExportTarget.Completed, AppEnums.ExportTarget.Cancelled
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(427343), False, False)
            End Select

            HandleSaveRequest = -1
        End If

    End Function

    ''' <summary>
    ''' Each pass compares HD with RowNames(1) to RowNames(FirstRowIndex) and, on a match, appends
    ''' one letter and rescans from the start. The letter is Chr(65 + CInt(NextDouble * 25)); for
    ''' 0.5, CInt(12.5) rounds to even 12, giving "M". The loop ends once no match is found or after
    ''' the fifth letter, since letterSelected then exceeds 4, whether or not that name is still
    ''' taken.
    ''' </summary>
    Public Sub CheckTempName(ByRef HD As String)
        Dim letterSelected As Int32

        Dim i1 As Int32
        Dim found As Boolean

        letterSelected = 0
        Do
            found = False
            For i1 = 1 To GlobalSettings.FirstRowIndex
                If HD = GlobalSettings.RowNames(i1) Then
                    HD = HD & CStr(Chr(CInt(TextBuilder.NextDouble() * 25) + 65))   'Add random alphabet at the end.
                    found = True
                    letterSelected = letterSelected + 1
                    Exit For
                End If
            Next i1
        Loop While found = True And letterSelected <= 4
    End Sub
    '===========================================================================

    Friend Function ConfirmSaveChanges() As Int16
        ' Files that are not RENLEVO_8, not Untitled and not macro imports are always asked about
        ' and saved through HandleSaveRequest(Running). Other files are asked about only when
        ' SelectedRowIndex is 1, a saved filter is in use or IsEmpty is set, and Yes runs
        ' TryAutoRecover. No returns 0 and any other result returns -1; when neither branch
        ' applies, 0 is returned without asking.
        Dim buttons As System.Windows.Forms.MessageBoxButtons
        Dim message As String

        ConfirmSaveChanges = 0

        If Not (GlobalSettings.CurrentFileInfoType.Type = Values._FileList.RENLEVO_8) And Not (GlobalSettings.CurrentFileInfoType.Type = Values._FileList.Untitled) And Not GlobalSettings.CurrentFileInfoType.ImportFromMacro Then
            message = StringTable.ReadString(427402) & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(6), False) & StringTable.ReadString(427473)
            message &= StringTable.ReadString(427536)
            message &= StringTable.ReadString(427680)

            ' Trial mode offers only Yes and No, so the -1 result has no button there.
            If GlobalSettings.IsTrialMode Then
                buttons = System.Windows.Forms.MessageBoxButtons.YesNo
            Else
                buttons = System.Windows.Forms.MessageBoxButtons.YesNoCancel
            End If

            Select Case MessageBox.Show(message, StringTable.ReadString(427773), buttons, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Case Windows.Forms.DialogResult.Yes
                    ConfirmSaveChanges = HandleSaveRequest(AppEnums.ExportTarget.Running)
                    GlobalSettings.SelectedRowIndex = 0
                    GlobalSettings.ShowGridLines = False
                    _groupByDefinition.UseSavedFilter = False
                    _exportOptions.IsEmpty = False
                Case Windows.Forms.DialogResult.No
                    ConfirmSaveChanges = 0
                    GlobalSettings.SelectedRowIndex = 0
                    GlobalSettings.ShowGridLines = False
                    _groupByDefinition.UseSavedFilter = False
                    _exportOptions.IsEmpty = False
                Case Else
                    ConfirmSaveChanges = -1
            End Select

            ' In this branch the view settings are cleared after every answer, Cancel included; in
            ' the branch below, Cancel leaves them unchanged.
            GlobalSettings.SelectedRowIndex = 0
            GlobalSettings.ShowGridLines = False
            _groupByDefinition.UseSavedFilter = False
            _exportOptions.IsEmpty = False

        ElseIf GlobalSettings.SelectedRowIndex = 1 Or _groupByDefinition.UseSavedFilter Or _exportOptions.IsEmpty Then
            ' Here the file is RENLEVO_8, Untitled, or a macro import of another type. Only the
            ' macro import gets this first message.
            If Not (GlobalSettings.CurrentFileInfoType.Type = Values._FileList.RENLEVO_8) And Not (GlobalSettings.CurrentFileInfoType.Type = Values._FileList.Untitled) Then
                message = StringTable.ReadString(427812) & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(6), False) & StringTable.ReadString(244240)
            Else
                message = StringTable.ReadString(427958) & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(6), False) & StringTable.ReadString(244240)
            End If

            If GlobalSettings.IsTrialMode Then
                buttons = System.Windows.Forms.MessageBoxButtons.YesNo
            Else
                buttons = System.Windows.Forms.MessageBoxButtons.YesNoCancel
            End If

            Select Case MessageBox.Show(message, StringTable.ReadString(428057), buttons, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Case Windows.Forms.DialogResult.Yes
                    ' CShort narrows TryAutoRecover's result to the Int16 return type, so an
                    ' out-of-range value raises an overflow exception here.
                    ConfirmSaveChanges = CShort(TryAutoRecover())
                    GlobalSettings.SelectedRowIndex = 0
                    GlobalSettings.ShowGridLines = False
                    _groupByDefinition.UseSavedFilter = False
                    _exportOptions.IsEmpty = False
                Case Windows.Forms.DialogResult.No
                    ConfirmSaveChanges = 0
                    GlobalSettings.SelectedRowIndex = 0
                    GlobalSettings.ShowGridLines = False
                    _groupByDefinition.UseSavedFilter = False
                    _exportOptions.IsEmpty = False
                Case Else
                    ConfirmSaveChanges = -1
            End Select
        End If

    End Function

End Class
End Namespace
