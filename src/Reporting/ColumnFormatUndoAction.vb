' Deletes the selected spreadsheet columns as an undoable action and can restore them.
' PerformUndoAction first calls SaveUndoState to capture the target range and active cell, a text
' export of the column data, and each column's font, fore color, width and variable info.
' SaveUndoState also asks for confirmation when any of the columns is in a filter. Columns are
' deleted only after that capture succeeds. Undo re-adds the columns at the same position,
' reapplies the saved attributes and pastes the exported text back. After the first successful
' PerformUndoAction, mblnActionPerformed makes later calls reuse the captured state.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo

Namespace Reporting

Friend NotInheritable Class ColumnFormatUndoAction
    Inherits UndoAction
    '----------------------------------------------------------------------------------------------
    '
    '----------------------------------------------------------------------------------------------

    Private mblnActionPerformed As Boolean
    ''' <summary>
    ''' Zero-based target columns. In the Normal view this is the normalized selection. In the other
    ''' view kinds it is rebuilt with row -1 and row count 1. Calls that add, delete or test columns
    ''' pass Column + 1.
    ''' </summary>
    Private mrgeRange As CellRange
    ''' <summary>
    ''' Rows 0 through NonEmptyRowCount over the same columns as mrgeRange. This is the block that
    ''' is exported, pasted back and sized into the attribute arrays.
    ''' </summary>
    Private mrgeRangeAfterClear As CellRange
    ''' <summary>
    ''' Text returned by ExportRangeToTempFile and pasted back by Undo. An empty result stops the
    ''' capture.
    ''' </summary>
    Private mstrCellData As String
    ''' <summary>
    ''' Each attribute array is sized ColumnCount + 1 and leaves index 0 unused. Index i holds sheet
    ''' column Column + i - 1; for example, with Column 3 and ColumnCount 2, index 1 is column 3 and
    ''' index 2 is column 4.
    ''' </summary>
    Private mudtFont As Font()
    Private mudtColor As Color()
    Private mintColWidths As Integer()
    Private mudtVarType As AppEnums.VarInfoType()
    ''' <summary>
    ''' Restored as the active cell both before the delete and during Undo, so the sheet scrolls
    ''' back to the affected columns.
    ''' </summary>
    Private mcelActiveCell As Cell

    ''' <summary>
    ''' Set to True whenever the range touches a filtered column, whatever the user answers. It is
    ''' copied to IsRefreshPending after both the delete and the undo.
    ''' </summary>
    Private mblnDeleteConfirmation As Boolean

    '----------------------------------------------------------------------------------------------
    '
    '----------------------------------------------------------------------------------------------
    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean

        ' A False result means the user declined or the export came back empty, and the sheet is
        ' left untouched.
        If SaveUndoState() Then

            'Make the original cell the active cell before the change
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(mcelActiveCell.Row.Index, mcelActiveCell.Column.Index)

            'Change the end row of the selection also.
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()

            ' Reselects the captured range before deleting. In the non-Normal view kinds this
            ' passes row -1 with a row count of 1.
            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRange.Row, mrgeRange.Column, mrgeRange.RowCount, mrgeRange.ColumnCount)

            'Delete the columns.
            AppHost.ActiveDataFactory.GetActiveForm().DeleteSpreadColumns(mrgeRange.Column + 1, mrgeRange.ColumnCount)

            AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read

            ' Flags the group-by definition for refresh only when a filtered column was involved.
            AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.IsRefreshPending = mblnDeleteConfirmation

            'change focus to spreadsheet
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Focus()

            ' Prevents SaveUndoState from recapturing, and re-prompting, on a later
            ' PerformUndoAction.
            mblnActionPerformed = True
            Return True
        Else
            Return False
        End If

    End Function


    '----------------------------------------------------------------------------------------------
    '
    '----------------------------------------------------------------------------------------------
    Protected Overrides Function SaveUndoState() As Boolean
        Dim i As Integer

        'has this undoAction already been done?
        If Not mblnActionPerformed Then
            ' The active view kind decides which sheet view the selection is read from and how the
            ' range is shaped.
            If AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Normal Then
                mcelActiveCell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.ActiveCell

                mrgeRange = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0)

                FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRange, False)

            ElseIf AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Disabled Then

                ' In the Disabled view the selection comes from GetSheetView. Only its columns are
                ' kept, on a header-style row of -1.
                mrgeRange = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().GetSheetView(), 0)

                mrgeRange = New CellRange(-1, mrgeRange.Column, 1, mrgeRange.ColumnCount)

                FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRange, False)

                ' The header-style range has no real row, so row 0 of its first column becomes the
                ' active cell.
                mcelActiveCell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Cells(0, mrgeRange.Column)

            ElseIf AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Pressed Then

                ' In the Pressed view the source depends on SplitMode. It is the preview sheet
                ' when SplitMode is Disabled and GetSheetView2 otherwise.
                If AppHost.ActiveDataFactory.GetActiveForm().SplitMode = AppEnums.DataStore.Disabled Then
                    mrgeRange = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, 0)

                    mrgeRange = New CellRange(-1, mrgeRange.Column, 1, mrgeRange.ColumnCount)

                    FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRange, False)

                    mcelActiveCell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Cells(0, mrgeRange.Column)
                Else
                    mrgeRange = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2(), 0)

                    mrgeRange = New CellRange(-1, mrgeRange.Row, 1, mrgeRange.RowCount)

                    FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRange, False)

                    mcelActiveCell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Cells(0, mrgeRange.Column)
                End If
            End If


            'Set the size of the range that can be deleted from the spreadsheet.
            mrgeRangeAfterClear = New CellRange(0, mrgeRange.Column, AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyRowCount, mrgeRange.ColumnCount)

            'Confirm the deletion.
            If Not ConfirmDeletion() Then
                ' The user said No, so nothing is exported or stored.
                Return False
            End If

            'Convert the range to a string.
            If mrgeRangeAfterClear IsNot Nothing Then
                ' If the range is invalid, no data or attributes are captured, yet the method
                ' still returns True.
                If mrgeRangeAfterClear.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then

                    ' The returned string is the only copy of the cell values that Undo can paste
                    ' back.
                    mstrCellData = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRangeAfterClear, StringTable.ReadString(1448296))

                    If mstrCellData = "" Then
                        Return False
                    End If

                    'Create arrays that will hold the attributes of the columns that will be removed
                    ReDim mudtFont(0 To mrgeRangeAfterClear.ColumnCount)
                    ' Arrays are one-based by use, so the ReDim bounds run from 0 to ColumnCount.
                    ReDim mudtColor(0 To mrgeRangeAfterClear.ColumnCount)
                    ReDim mintColWidths(0 To mrgeRangeAfterClear.ColumnCount)
                    ReDim mudtVarType(0 To mrgeRangeAfterClear.ColumnCount)
                    For i = 1 To mrgeRangeAfterClear.ColumnCount
                        mudtFont(i) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns((mrgeRangeAfterClear.Column + i) - 1).Font
                        mudtColor(i) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns((mrgeRangeAfterClear.Column + i) - 1).ForeColor
                        mintColWidths(i) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.GetColumnWidth((mrgeRangeAfterClear.Column + i) - 1)

                        ' Variable info is addressed one-based, as mrgeRange.Column + i, while the
                        ' sheet calls above use Column + i - 1.
                        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, mrgeRange.Column + i, mudtVarType(i))

                    Next

                End If
            Else
                ConfirmDeletion(False)
            End If

        End If
        ' This path is also reached when the action was already performed, so a repeat call
        ' proceeds with the stored state.
        Return True
    End Function

    '----------------------------------------------------------------------------------------------
    '
    '----------------------------------------------------------------------------------------------
    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        Dim i As Integer
        'turn off the event handlers for now
        AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True

        'Scroll to active cell to see what we are working with
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(mcelActiveCell.Row.Index, mcelActiveCell.Column.Index)

        'Change the end row of the selection also.
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()

        ' Restores the selection that existed when the columns were deleted.
        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRange.Row, mrgeRange.Column, mrgeRange.RowCount, mrgeRange.ColumnCount)

        AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read

        'this variable is used to check if the group is already loaded in createosd mode
        Dim loadJustDoneFlag As Boolean
        loadJustDoneFlag = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag

        ' Inserts the same number of columns at the same one-based position that
        ' DeleteSpreadColumns removed.
        AppHost.ActiveDataFactory.GetActiveForm().AddSpreadColumns(mrgeRangeAfterClear.Column + 1, mrgeRangeAfterClear.ColumnCount)


        ' Each saved index i is written back to sheet column Column + i - 1, which mirrors the
        ' capture loop.
        For i = 1 To mrgeRangeAfterClear.ColumnCount
            'Set the column's variable type
            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Minus1, mrgeRangeAfterClear.Column + i, mudtVarType(i))
            ' The saved variable info is applied under two setting keys, Minus1 and Nine.
            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Nine, mrgeRangeAfterClear.Column + i, mudtVarType(i))

            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns((mrgeRangeAfterClear.Column + i) - 1).Font = mudtFont(i)
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns((mrgeRangeAfterClear.Column + i) - 1).ForeColor = mudtColor(i)
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetColumnWidth((mrgeRangeAfterClear.Column + i) - 1, mintColWidths(i))

            ' The preview sheet gets the same width so both views stay aligned.
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetColumnWidth((mrgeRangeAfterClear.Column + i) - 1, mintColWidths(i))

            If AppHost.ActiveDataFactory.GetActiveForm().DescStatShowingFlag Then
                ' A third view is sized only while DescStatShowingFlag is set.
                AppHost.ActiveDataFactory.GetActiveForm().GetSheetView().SetColumnWidth((mrgeRangeAfterClear.Column + i) - 1, mintColWidths(i))
            End If

            ' Reapplies the cell type for the column using its one-based index.
            ProcDataHelpers.ApplyColumnCellType(mrgeRangeAfterClear.Column + i, True)

        Next

        'Convert the string back to the range.
        If mrgeRangeAfterClear.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then

            If mstrCellData <> "" Then
                ' Pastes the exported text over rows 0 through the non-empty row count captured
                ' before the delete.
                SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mrgeRangeAfterClear, mstrCellData, False)
            End If
        Else
            ' Clears the flag before failing, so it is not left True after an early return.
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            Return False
        End If

        AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.IsRefreshPending = mblnDeleteConfirmation

        'restore the event handlers now that the state has been restored
        AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False

        Return True

    End Function


    '----------------------------------------------------------------------------------------------
    '
    '----------------------------------------------------------------------------------------------
    Public Overrides Function ToString() As String

        ' Chooses between two string-table labels depending on whether more than one column is
        ' involved.
        If mrgeRange.ColumnCount > 1 Then Return StringTable.ReadString(1448315) Else Return StringTable.ReadString(1448362)

    End Function
    '----------------------------------------------------------------------------------------------
    '
    '----------------------------------------------------------------------------------------------
    Private Function ConfirmDeletion(Optional ByVal mblnConfirm As Boolean = True) As Boolean

        ' Defaults to Yes, so a call that skips the prompt counts as confirmed.
        Dim listResult As MsgBoxResult = MsgBoxResult.Yes

        ' Checks one-based columns Column + 1 through Column + ColumnCount. For example, Column 3
        ' and ColumnCount 2 checks columns 4 to 5.
        If FilterEvaluator.IsAnyColumnInRange(mrgeRange.Column + 1, mrgeRange.Column + mrgeRange.ColumnCount) Then

            ' Passing False records the confirmation flag without showing the message box.
            If mblnConfirm Then

                'Make sure the user really wants to delete the column(s).
                Dim strMessage As String = StringTable.ReadString(1448403)

                strMessage += StringTable.ReadString(1448514)
                strMessage += StringTable.ReadString(1448613)
                strMessage += StringTable.ReadString(1448749)
                strMessage += StringTable.ReadString(1448887)
                strMessage += StringTable.ReadString(1449041)
                strMessage += StringTable.ReadString(1449126)

                ' The message is built from several string-table pieces and shown with Yes and No
                ' buttons.
                listResult = MessageBox.Show(strMessage, StringTable.ReadString(1449249), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            End If

            'set if the confirmation happened
            mblnDeleteConfirmation = True

            ' This works because DialogResult.No and MsgBoxResult.No share the same underlying
            ' value.
            If listResult = MsgBoxResult.No Then
                Return False
            Else
                Return True
            End If
        End If
        ' No filtered column is affected, so the delete proceeds without a prompt and the
        ' confirmation flag stays unchanged.
        Return True

    End Function

End Class

End Namespace
