' Provides the undo and redo action for writing stored procedure data into a block of storage
' columns on the active form's Sheet, along with matching heading, column-data and notes rows on
' its PreviewSheet. The constructor keeps a clone of the storage description. PerformUndoAction
' first calls SaveUndoState, which on the first run captures column widths and the before-state of
' each affected range as exported text, and only then writes the data. Undo pastes that text back
' and restores the widths, while a redo replays the block text saved after the first write.
' UndoStarted switches between first-run and redo behaviour, and every range and width index
' starts at the zero-based column inFirstStorageColumn - 1.
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.UndoRedo

Namespace Reporting

   ''' <summary>
   ''' Each instance is tied to one cloned storage description and records its before-state once, on
   ''' its first successful PerformUndoAction.
   ''' </summary>
   Friend NotInheritable Class ColumnWidthUndoAction : Inherits UndoAction

      ' ProcDataStorage related undo/redo class ...

      Private UndoText_ClearData As String
      ''' <summary>
      ''' Hold values returned by ExportRangeToTempFile that are later handed to PasteTextToRange.
      ''' StoreData is the written block, captured after the first write for redo; the other four
      ''' are before-state for Undo. An empty capture makes SaveUndoState return False.
      ''' </summary>
      Private UndoText_StoreData As String
      Private UndoText_ColumnHeadings As String
      Private UndoText_ColumnData As String
      Private UndoText_Notes As String

      ''' <summary>
      ''' Zero-based ranges: ClearData and StoreData live on Sheet, the other three on PreviewSheet.
      ''' All start at column inFirstStorageColumn - 1 and span TotalStorageCols columns.
      ''' </summary>
      Private UndoRange_ClearData As CellRange
      Private UndoRange_StoreData As CellRange
      Private UndoRange_ColumnHeadings As CellRange
      Private UndoRange_ColumnData As CellRange
      Private UndoRange_Notes As CellRange

      ''' <summary>
      ''' Indexed 1 to TotalStorageCols to match the storage column numbering; element 0 is never
      ''' used.
      ''' </summary>
      Private UndoColWidths() As Integer
      Private UndoDataStorage As ProcDataHelpers.ProcDataStorageType

      ''' <summary>
      ''' False until the first PerformUndoAction completes. Afterwards SaveUndoState captures
      ''' nothing and PerformUndoAction pastes UndoText_StoreData instead of writing from
      ''' StorageData.
      ''' </summary>
      Private UndoStarted As Boolean
      ''' <summary>
      ''' Passed to CheckDataTypes and read after that call to decide whether the column-data row is
      ''' activated, selected and restored.
      ''' </summary>
      Private GOTOCELL As Boolean = False

      Friend Sub New(ByVal PDS As ProcDataHelpers.ProcDataStorageType)
         ' Keep a copy of the storage description which may be undone
         ' upon pressing Undo or Ctrl-Z ...
         MyBase.New()

         ' Clone returns Object, hence the CType. The action keeps the returned object, and the
         ' first run later replaces that object's StorageData.
         UndoDataStorage = CType(PDS.Clone, ProcDataHelpers.ProcDataStorageType)
      End Sub

      ''' <summary>
      ''' Writes or rewrites the block. When SaveUndoState returns False, nothing is written and
      ''' False is returned, so no write happens without a recorded before-state.
      ''' </summary>
      Public Overrides Function PerformUndoAction(ByVal sender As System.Object) As Boolean
         If (Me.SaveUndoState = True) Then
            ' Set True for the duration of the write and set back to False at the end of a
            ' successful run.
            AppHost.Forms.GetActiveForm()._autoRecalcFlag = True
            If (UndoDataStorage.inClearData = True) Then
               If (AppHost.Forms.GetActiveForm().Sheet.NonEmptyRowCount > 0) Then
                  ' Clears rows 0 through NonEmptyRowCount - 1 of the storage columns before
                  ' writing; an empty sheet skips this. Example: inFirstStorageColumn 3,
                  ' TotalStorageCols 2 and 40 non-empty rows clear rows 0-39 of column indexes 2
                  ' and 3.
                  AppHost.Forms.GetActiveForm().Sheet.ClearRange(0, UndoDataStorage.inFirstStorageColumn - 1, AppHost.Forms.GetActiveForm().Sheet.NonEmptyRowCount, UndoDataStorage.TotalStorageCols, True)
               End If
            End If

            ' Check the data before it is written ...
            ProcDataHelpers.CheckDataTypes(UndoDataStorage, GOTOCELL)

            ' Write it the first time, restore the saved text on a redo ...
            If (UndoStarted = False) Then
               ' The first run writes from the description's StorageData.
               ProcDataHelpers.RestoreStoredData(UndoDataStorage)
            Else
               ' On redo StorageData has already been replaced by a 1x1 array, so the block comes
               ' from the text saved after the first write; UndoRange_StoreData was set on that
               ' first run.
               SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().Sheet, Me.UndoRange_StoreData, Me.UndoText_StoreData, True)
            End If

            ' Runs on both paths, after the cell data is in place.
            ProcDataHelpers.ApplyColumnsAndNotes(UndoDataStorage)

            ' Place the active cell here ...
            If (Me.UndoRange_StoreData Is Nothing) Then ' <2005.03.18>
               ' Nothing only on the first run. It is sized by TotalStorageRows rather than
               ' NonEmptyRowCount, so it covers exactly the written block; inFirstStorageColumn 3
               ' gives start column index 2.
               Me.UndoRange_StoreData = New CellRange(0, UndoDataStorage.inFirstStorageColumn - 1, UndoDataStorage.TotalStorageRows, UndoDataStorage.TotalStorageCols)
            End If

            ' Only one PreviewSheet cell becomes active, chosen in priority order: headings, then
            ' column data, then notes.
            If (UndoDataStorage.inRenameColumns = True) Then
               AppHost.Forms.GetActiveForm().PreviewSheet.SetActiveCell(Me.UndoRange_ColumnHeadings.Row, Me.UndoRange_ColumnHeadings.Column)
            Else
               If (GOTOCELL = True) Then
                  AppHost.Forms.GetActiveForm().PreviewSheet.SetActiveCell(Me.UndoRange_ColumnData.Row, Me.UndoRange_ColumnData.Column)
               Else
                  If (UndoDataStorage.inWriteNotes = True) Then
                     AppHost.Forms.GetActiveForm().PreviewSheet.SetActiveCell(Me.UndoRange_Notes.Row, Me.UndoRange_Notes.Column)
                  End If
               End If
            End If

            ' Move the cursor to the newly written data ...
            AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(Me.UndoRange_StoreData.Row, Me.UndoRange_StoreData.Column)

            FilterEvaluator.EnsureActiveRowVisible()

            ' Clear & Reset the cell ranges ...
            AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            ' Both selections are cleared so only the ranges selected below end up highlighted.
            AppHost.Forms.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()

            ' Ensure that the range values are correctly specified ...
            With UndoRange_StoreData
               ' A range with zero rows or zero columns is left unselected.
               If (.RowCount > 0) And (.ColumnCount > 0) Then
                  ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
               End If
            End With

            ' Unlike the active-cell choice, these three checks are independent, so several
            ' preview ranges can be selected together.
            If (UndoDataStorage.inRenameColumns = True) Then
               With UndoRange_ColumnHeadings
                  If (.RowCount > 0) And (.ColumnCount > 0) Then
                     ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                  End If
               End With
            End If
            If (GOTOCELL = True) Then
               With UndoRange_ColumnData
                  If (.RowCount > 0) And (.ColumnCount > 0) Then
                     ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                  End If
               End With
            End If
            If (UndoDataStorage.inWriteNotes = True) Then
               With UndoRange_Notes
                  If (.RowCount > 0) And (.ColumnCount > 0) Then
                     ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                  End If
               End With
            End If

            ' View the beginning and last columns which were changed ...
            Dim iActiveColumnViewportIndex As Integer = AppHost.Forms.GetActiveForm().PreviewSpread.GetActiveColumnViewportIndex()
            ' The column span comes from the written block; Column 2 with ColumnCount 2 gives
            ' first 2 and last 3.
            Dim iActiveRowViewportIndex As Integer = AppHost.Forms.GetActiveForm().PreviewSpread.GetActiveRowViewportIndex()
            Dim iFirstColumn As Integer = Me.UndoRange_StoreData.Column
            Dim iLastColumn As Integer = (Me.UndoRange_StoreData.Column + Me.UndoRange_StoreData.ColumnCount - 1)
            ' The last column is shown before the first. With Nearest, if the block is wider than
            ' the viewport, the second call decides the scroll and the first column stays visible.
            AppHost.Forms.GetActiveForm().PreviewSpread.ShowColumn(iActiveColumnViewportIndex, iLastColumn, FarPoint.Win.Spread.HorizontalPosition.Nearest)
            AppHost.Forms.GetActiveForm().PreviewSpread.ShowColumn(iActiveColumnViewportIndex, iFirstColumn, FarPoint.Win.Spread.HorizontalPosition.Nearest)
            ' Also brings row 0 of the preview into view.
            AppHost.Forms.GetActiveForm().PreviewSpread.ShowRow(iActiveRowViewportIndex, 0, FarPoint.Win.Spread.VerticalPosition.Nearest)

            ' Save the written block the first time so that a later redo can restore it ...
            If (UndoStarted = False) Then
               ' Captured after the write and only on the first run, so every redo pastes the same
               ' block. StorageData is then replaced by a 1x1 array, and redo no longer reads it.
               Me.UndoText_StoreData = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().Sheet, Me.UndoRange_StoreData, StringTable.ReadString(1452901))

               ' Create a new array for pasting ... (if ReDo operation is allowed) ...
               UndoDataStorage.StorageData = New Object(0, 0) {}
            End If

            ' The form flags are reset before UndoStarted is set.
            AppHost.Forms.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
            AppHost.Forms.GetActiveForm()._autoRecalcFlag = False
            ' From here on SaveUndoState returns True without capturing, so every later Undo
            ' restores the state from before the first write.
            UndoStarted = True

            Dim bFocus As Boolean
            ' The Focus result does not affect the return value.
            bFocus = AppHost.Forms.GetActiveForm().PreviewSpread.Focus()
            Return True

         End If ' If (Me.SaveUndoState = True) Then

         ' Reached only when SaveUndoState failed; nothing has been cleared or written.
         Return False

      End Function

      ''' <summary>
      ''' Only the first call captures state; later calls return True at once. Any invalid range or
      ''' empty export returns False, which aborts PerformUndoAction before it writes anything.
      ''' </summary>
      Protected Overrides Function SaveUndoState() As Boolean
         If (UndoStarted = False) Then ' <2004.03.15>
            ' Add more data storage cells to the grid ...
            AppHost.Forms.GetActiveForm().EnsureRowCapacity(UndoDataStorage.TotalStorageRows, 1000)
            ' The argument is the 1-based number of the last storage column, e.g. 3 + 2 - 1 = 4
            ' for inFirstStorageColumn 3 and two columns.
            AppHost.Forms.GetActiveForm().EnsureColumnCapacity(UndoDataStorage.inFirstStorageColumn + UndoDataStorage.TotalStorageCols - 1, 50)

            ' Get and store the existing Undo column widths in the ColWidths array ...
            ReDim UndoColWidths(UndoDataStorage.TotalStorageCols)
            Dim c As Integer
            For c = 1 To UndoDataStorage.TotalStorageCols
               ' Converts 1-based storage column c to a zero-based sheet index. With
               ' inFirstStorageColumn 3, c = 1 reads index 2, the same index Undo writes back to.
               UndoColWidths(c) = CType(AppHost.Forms.GetActiveForm().Sheet.Columns.Item((UndoDataStorage.inFirstStorageColumn + c - 1) - 1).Width, Integer)
            Next

            ' Undo values ...
            Dim iRowRange, iColRange As Integer
            ' Rows come from the current non-empty row count rather than the block size, so all
            ' existing content in these columns is captured for restoration.
            iRowRange = AppHost.Forms.GetActiveForm().Sheet.NonEmptyRowCount
            iColRange = UndoDataStorage.TotalStorageCols
            UndoRange_ClearData = New CellRange(0, UndoDataStorage.inFirstStorageColumn - 1, iRowRange, iColRange)

            If (UndoRange_ClearData IsNot Nothing) Then ' <2005.03.18>
               ' If the range is invalid or the export is empty, the whole capture stops with
               ' False.
               If (UndoRange_ClearData.IsValidRange(AppHost.Forms.GetActiveForm().Sheet, False)) = True Then
                  Me.UndoText_ClearData = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().Sheet, Me.UndoRange_ClearData, StringTable.ReadString(1452918))
                  If (Me.UndoText_ClearData = "") Then Return False ' <2005.03.25> No action was carried out ...
               Else
                  Return False ' <2005.03.25>
               End If
            End If ' UndoRange_ClearData IsNot Nothing ...

            ' Undo values ...
            If (UndoDataStorage.inRenameColumns = True) Then
               If (UndoRange_ColumnHeadings Is Nothing) Then ' <2005.03.18>
                  ' A single row at row index 0 of PreviewSheet.
                  UndoRange_ColumnHeadings = New CellRange(0, UndoDataStorage.inFirstStorageColumn - 1, 1, UndoDataStorage.TotalStorageCols)
               End If
               If (UndoRange_ColumnHeadings IsNot Nothing) Then ' <2005.03.18>
                  If (UndoRange_ColumnHeadings.IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False)) = True Then
                     Me.UndoText_ColumnHeadings = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().PreviewSheet, Me.UndoRange_ColumnHeadings, StringTable.ReadString(1452949))
                     If (Me.UndoText_ColumnHeadings = "") Then Return False ' <2005.03.25> No action was carried out ...
                  Else
                     Return False ' <2005.03.25>
                  End If
               End If ' UndoRange_ColumnHeadings IsNot Nothing ...
            End If ' = True Then

            ' Undo values ...
            If (UndoRange_ColumnData Is Nothing) Then ' <2005.03.18>
               ' Built and captured whatever GOTOCELL holds, so an invalid range here aborts the
               ' capture even when the row is never restored. It is one row at row index 2.
               UndoRange_ColumnData = New CellRange(2, UndoDataStorage.inFirstStorageColumn - 1, 1, UndoDataStorage.TotalStorageCols)
            End If
            If (UndoRange_ColumnData IsNot Nothing) Then ' <2005.03.18>
               If (UndoRange_ColumnData.IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False)) = True Then
                  Me.UndoText_ColumnData = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().PreviewSheet, Me.UndoRange_ColumnData, StringTable.ReadString(1452966))
                  If (Me.UndoText_ColumnData = "") Then Return False ' <2005.03.25> No action was carried out ...
               Else
                  Return False ' <2005.03.25>
               End If
            End If ' UndoRange_ColumnData IsNot Nothing ...

            ' Undo values ...
            If (UndoDataStorage.inWriteNotes = True) Then
               If (UndoRange_Notes Is Nothing) Then ' <2005.03.18>
                  ' One row at row index 7, captured only when inWriteNotes is set.
                  UndoRange_Notes = New CellRange(7, UndoDataStorage.inFirstStorageColumn - 1, 1, UndoDataStorage.TotalStorageCols)
               End If
               If (UndoRange_Notes IsNot Nothing) Then ' <2005.03.18>
                  If (UndoRange_Notes.IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False)) = True Then
                     Me.UndoText_Notes = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().PreviewSheet, Me.UndoRange_Notes, StringTable.ReadString(1452991))
                     If (Me.UndoText_Notes = "") Then Return False ' <2005.03.25> No action was carried out ...
                  Else
                     Return False ' <2005.03.25>
                  End If
               End If ' UndoRange_Notes IsNot Nothing ...
            End If ' = True Then

         End If ' If ( UndoStarted = False )

         ' Also reached on every call after the first, with no capture.
         Return True

      End Function

      ''' <summary>
      ''' Restores the before-state in this order: active cells and selections, column data,
      ''' clearing the written block, pasting the cleared content back, row changes, headings,
      ''' notes, then widths. It reads UndoRange_StoreData, which PerformUndoAction set on its first
      ''' run.
      ''' </summary>
      Public Overrides Function Undo(ByVal sender As System.Object) As Boolean
         ' Undo values ...
         AppHost.Forms.GetActiveForm()._autoRecalcFlag = True

         ' Restore which sheet is active ...
         If (UndoDataStorage.inRenameColumns = True) Then
            AppHost.Forms.GetActiveForm().PreviewSheet.SetActiveCell(Me.UndoRange_ColumnHeadings.Row, Me.UndoRange_ColumnHeadings.Column)
         Else ' (UndoDataStorage.inRenameColumns = True) Then
            If (GOTOCELL = True) Then
               AppHost.Forms.GetActiveForm().PreviewSheet.SetActiveCell(Me.UndoRange_ColumnData.Row, Me.UndoRange_ColumnData.Column)
            Else
               If (UndoDataStorage.inWriteNotes = True) Then
                  AppHost.Forms.GetActiveForm().PreviewSheet.SetActiveCell(Me.UndoRange_Notes.Row, Me.UndoRange_Notes.Column)
               End If
            End If
         End If ' (UndoDataStorage.inRenameColumns = True) Then
         ' Activate the proper sheet tab ...
         AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(Me.UndoRange_ClearData.Row, Me.UndoRange_ClearData.Column)

         ' Runs after both active cells have been placed.
         FilterEvaluator.EnsureActiveRowVisible()

         ' Clear the cell ranges ...
         AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()
         AppHost.Forms.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()

         ' Ensure that the range values are correctly specified ...
         With UndoRange_ClearData
            ' On Sheet the selection covers the before-state range (ClearData), not the written
            ' block.
            If (.RowCount > 0) And (.ColumnCount > 0) Then
               ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
            End If
         End With
         If (UndoDataStorage.inRenameColumns = True) Then
            With UndoRange_ColumnHeadings
               If (.RowCount > 0) And (.ColumnCount > 0) Then
                  ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
               End If
            End With
         End If ' (UndoDataStorage.inRenameColumns = True) Then
         If (GOTOCELL = True) Then
            With UndoRange_ColumnData
               If (.RowCount > 0) And (.ColumnCount > 0) Then
                  ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
               End If
            End With
         End If ' (GOTOCELL = True) Then
         If (UndoDataStorage.inWriteNotes = True) Then
            With UndoRange_Notes
               If (.RowCount > 0) And (.ColumnCount > 0) Then
                  ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
               End If
            End With
         End If ' (UndoDataStorage.inWriteNotes = True) Then

         ' Set the stored contents of these cells back into the cells ...
         If (GOTOCELL = True) Then
            ' Each invalid range returns False at that point, and any steps already taken stay
            ' applied.
            If (UndoRange_ColumnData.IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False)) = True Then
               If (Me.UndoText_ColumnData <> "") Then
                  ' Restore the data into the cells ...
                  SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().PreviewSheet, Me.UndoRange_ColumnData, Me.UndoText_ColumnData, True)
               End If
            Else
               Return False ' <2005.03.25> No action was carried out ...
            End If
         End If
         ' Clear the existing storage range ...
         ProcDataHelpers.ClearSheetRange(AppHost.Forms.GetActiveForm().Sheet, 0, UndoDataStorage.inFirstStorageColumn - 1, Me.UndoRange_StoreData.RowCount, UndoDataStorage.TotalStorageCols, True)

         ' The block was just cleared over UndoRange_StoreData.RowCount rows, so rows written
         ' beyond the old content do not survive this paste.
         If (Me.UndoRange_ClearData.IsValidRange(AppHost.Forms.GetActiveForm().Sheet, False)) = True Then
            If (Me.UndoText_ClearData <> "") Then
               ' Restore the data into the cells ...
               SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().Sheet, Me.UndoRange_ClearData, Me.UndoText_ClearData, True)
            End If
         Else
            Return False ' <2005.03.25> No action was carried out ...
         End If

         ' Apply the restored rows ...
         Dim bRowsChanged As Boolean
         With UndoRange_ClearData
            ' Converts the zero-based range to 1-based inclusive bounds. Row 0, RowCount 40,
            ' Column 2, ColumnCount 2 gives rows 1-40 and columns 3-4.
            bRowsChanged = FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + .RowCount, .Column + 1, .Column + .ColumnCount, False, True)
         End With
         If (UndoDataStorage.inRenameColumns = True) Then
            If (UndoRange_ColumnHeadings.IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False)) = True Then
               If (Me.UndoText_ColumnHeadings <> "") Then
                  ' Restore the data into the cells ...
                  SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().PreviewSheet, Me.UndoRange_ColumnHeadings, Me.UndoText_ColumnHeadings, True)
               End If
            Else
               Return False ' <2005.03.25> No action was carried out ...
            End If
         End If
         If (UndoDataStorage.inWriteNotes = True) Then
            If (UndoRange_Notes.IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False)) = True Then
               If (Me.UndoText_Notes <> "") Then
                  ' Restore the data into the cells ...
                  SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().PreviewSheet, Me.UndoRange_Notes, Me.UndoText_Notes, True)
               End If
            Else
               Return False ' <2005.03.25> No action was carried out ...
            End If
         End If

         ' Restore the original column widths ...
         Dim c, iHoldStorageColumn As Integer
         ' Each width goes back to the same zero-based index it was read from, on Sheet and
         ' PreviewSheet, and also on the GetSheetView view when DescStatShowingFlag is set.
         For c = 1 To UndoDataStorage.TotalStorageCols
            iHoldStorageColumn = (UndoDataStorage.inFirstStorageColumn + c - 1)
            AppHost.Forms.GetActiveForm().Sheet.SetColumnWidth((iHoldStorageColumn - 1), _
               Me.UndoColWidths(c))
            AppHost.Forms.GetActiveForm().PreviewSheet.SetColumnWidth((iHoldStorageColumn - 1), _
               Me.UndoColWidths(c))
            If (AppHost.Forms.GetActiveForm().DescStatShowingFlag = True) Then
               AppHost.Forms.GetActiveForm().GetSheetView().SetColumnWidth((iHoldStorageColumn - 1), _
                  Me.UndoColWidths(c))
            End If
         Next

         ' The same reset of the form flags as at the end of PerformUndoAction.
         AppHost.Forms.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
         AppHost.Forms.GetActiveForm()._autoRecalcFlag = False

         Dim bFocus As Boolean
         bFocus = AppHost.Forms.GetActiveForm().PreviewSpread.Focus()
         Return True

      End Function

      ''' <summary>
      ''' The label wraps the name of the procedure at index ProcIdNum of the clone between two
      ''' string-table texts.
      ''' </summary>
      Public Overrides Function ToString() As String
         ' Returns a string used by the ActionUndoStrip droplist ...
         Return StringTable.ReadString(1453008) & GlobalSettings.ProcedureEntries(UndoDataStorage.ProcIdNum).Name & StringTable.ReadString(1453053)
      End Function

   End Class

End Namespace
