' Records a crosstab run so it can be undone and redone on the active grid form. The first
' PerformUndoAction calls SaveUndoState, which exports the target output block of Sheet and the
' notes, summary and header rows of PreviewSheet to text, and saves column widths. It then
' rewrites the output from the shared CrosstabState. Undo pastes the saved text back and restores
' the widths. _stateSaved is set after the first run, so a redo keeps the snapshot taken before
' the first calculation rather than taking a new one over computed output.
Imports ZENDEZO.Enums

Namespace Reporting
   ''' <summary>
   ''' The snapshot fields hold text returned by SheetFileHelpers.ExportRangeToTempFile, paired with
   ''' the range it came from; an empty string means nothing was captured.
   ''' </summary>
   Friend NotInheritable Class SheetSnapshotUndoAction : Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
      Private _gridText As String
      Private _gridRange As FarPoint.Win.Spread.Model.CellRange
      Private _notesText As String
      Private _notesRange As FarPoint.Win.Spread.Model.CellRange
      Private _summaryText As String
      Private _summaryRange As FarPoint.Win.Spread.Model.CellRange
      Private _headerText As String
      Private _headerRange As FarPoint.Win.Spread.Model.CellRange
      ''' <summary>
      ''' Built lazily by the first PerformUndoAction and later read by Undo to size the clear, so
      ''' Undo relies on a prior PerformUndoAction.
      ''' </summary>
      Private _outputRange As FarPoint.Win.Spread.Model.CellRange
      ''' <summary>
      ''' Indexed 1 to NumVariables to match VarHandles; element 0 is never written.
      ''' </summary>
      Private _columnWidths() As Integer
      Private _state As CrosstabCalculator.CrosstabState
      Private _panelKind As PanelKind
      ''' <summary>
      ''' Once True, SaveUndoState returns True without exporting again.
      ''' </summary>
      Private _stateSaved As Boolean
      ''' <summary>
      ''' Starts False here, is handed to ValidateDataTypes, and later decides whether the summary
      ''' row is selected and restored.
      ''' </summary>
      Private _validationFlag As Boolean
      Friend Sub New(ByVal state As CrosstabCalculator.CrosstabState, ByVal kind As PanelKind)
         _validationFlag = False
         _state = state
         _panelKind = kind
      End Sub
      ''' <summary>
      ''' Serves as both the first run and redo. It snapshots first and writes nothing if that
      ''' fails. Otherwise it recalculates into the grid, selects the affected ranges and scrolls
      ''' them into view.
      ''' </summary>
      Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
         If SaveUndoState() = True Then
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
            If _state.NumCases > 0 Then
               ' Clears the same rectangle SaveUndoState exported (row 0, column NumOutputColumns
               ' - 1, NumCases by NumVariables) so the new output does not mix with old cells. It
               ' is skipped when there are no cases.
               AppHost.ActiveDataFactory.GetActiveForm().Sheet.ClearRange(0, _state.NumOutputColumns - 1, _state.NumCases, _state.NumVariables, True)
            End If
            ' ValidateDataTypes, WriteCellsToGrid and BuildNotes run in this order against the
            ' same _state before any selection or scrolling happens.
            CrosstabCalculator.ValidateDataTypes(_state, _validationFlag)
            CrosstabCalculator.WriteCellsToGrid(_state)
            CrosstabCalculator.BuildNotes(_state)
            Dim columnViewport, firstColumn, lastColumn As Integer
            Dim obsCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
            ' Spans NumDisplayColumns rows, which is the row count later used by Undo. For
            ' example, NumOutputColumns 3 and NumVariables 4 give columns 2 to 5 starting at row
            ' 0.
            If _outputRange Is Nothing Then _outputRange = New FarPoint.Win.Spread.Model.CellRange(0, _state.NumOutputColumns - 1, _state.NumDisplayColumns, _state.NumVariables)

            ' Only one preview cell becomes active, chosen in order of priority: notes, then
            ' summary (when the validation flag is set), then header.
            If _state.ShowNotes Then
               AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetActiveCell(_notesRange.Row, _notesRange.Column)
            ElseIf _validationFlag = True Then
               AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetActiveCell(_summaryRange.Row, _summaryRange.Column)
            ElseIf (_state.ShowHeader = True) Then
               AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetActiveCell(_headerRange.Row, _headerRange.Column)
            End If

            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_outputRange.Row, _outputRange.Column)
            FilterEvaluator.EnsureActiveRowVisible()
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()

            Dim rowViewport As Integer
            Dim activeForm As ZENDEZO.GrdFrm
            Dim sheet As FarPoint.Win.Spread.SheetView
            ' A range with zero rows or columns is not selected. The same guard repeats for each
            ' preview range below.
            With _outputRange
               If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.Sheet
                  ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                  ' The helper works on the SheetView taken from the form, and it is assigned back
                  ' afterwards. Every Sheet and PreviewSheet edit in this class follows this
                  ' pattern.
                  activeForm.Sheet = sheet
               End If
            End With
            If (_state.ShowNotes = True) Then
               With _notesRange
                  If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                     activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                     sheet = activeForm.PreviewSheet
                     ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                     activeForm.PreviewSheet = sheet
                  End If
               End With
            End If
            If (_validationFlag = True) Then
               With _summaryRange
                  If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                     activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                     sheet = activeForm.PreviewSheet
                     ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                     activeForm.PreviewSheet = sheet
                  End If
               End With
            End If
            If (_state.ShowHeader = True) Then
               With _headerRange
                  If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                     activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                     sheet = activeForm.PreviewSheet
                     ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                     activeForm.PreviewSheet = sheet
                  End If
               End With
            End If

            ' Uses the preview control's active viewports so scrolling affects the pane the user
            ' is in.
            columnViewport = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.GetActiveColumnViewportIndex()
            rowViewport = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.GetActiveRowViewportIndex()
            firstColumn = _outputRange.Column
            lastColumn = _outputRange.Column + _outputRange.ColumnCount - 1
            ' Showing the last column first and then the first column leaves the left edge
            ' visible. When the range is wider than the viewport, its start wins. Row 0 is then
            ' brought into view.
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ShowColumn(columnViewport, lastColumn, FarPoint.Win.Spread.HorizontalPosition.Nearest)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ShowColumn(columnViewport, firstColumn, FarPoint.Win.Spread.HorizontalPosition.Nearest)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ShowRow(rowViewport, 0, FarPoint.Win.Spread.VerticalPosition.Nearest)
            AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            ' Set only after a full successful run, so any later redo reuses the original
            ' snapshot.
            _stateSaved = True
            Dim fS As Boolean = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Focus()
            Return True
         End If
         Return False
      End Function
      ''' <summary>
      ''' Returns True without work once a snapshot exists. Otherwise it captures each region, and
      ''' returns False if any region's range is invalid for its sheet or its export comes back
      ''' empty. In that case the action is not performed.
      ''' </summary>
      Protected Overrides Function SaveUndoState() As Boolean
         If _stateSaved = False Then
            ' Grows the sheet before the ranges are built and checked, so IsValidRange below can
            ' pass for rows and columns the calculation will fill.
            AppHost.ActiveDataFactory.GetActiveForm().EnsureRowCapacity(_state.NumDisplayColumns, 1000)
            ' The last column used is NumOutputColumns - 1 + NumVariables - 1, so NumOutputColumns
            ' + NumVariables - 1 columns are needed. For example, 3 and 4 give 6, which covers
            ' indices 2 to 5.
            AppHost.ActiveDataFactory.GetActiveForm().EnsureColumnCapacity(_state.NumOutputColumns + _state.NumVariables - 1, 50)

            ReDim _columnWidths(_state.NumVariables)
            Dim col As Integer
            For col = 1 To _state.NumVariables
               ' VarHandles are one-based, so subtracting 1 gives the zero-based Sheet column
               ' whose width is saved.
               _columnWidths(col) = CInt(AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(_state.VarHandles(col) - 1).Width)
            Next

            Dim activeForm As ZENDEZO.GrdFrm
            Dim sheet As FarPoint.Win.Spread.SheetView

            ' Covers NumCases rows from row 0. This can be fewer rows than the NumDisplayColumns
            ' rows that Undo clears.
            _gridRange = New FarPoint.Win.Spread.Model.CellRange(0, _state.NumOutputColumns - 1, _state.NumCases, _state.NumVariables)
            With _gridRange
               If (Not (_gridRange) Is Nothing) Then
                  If _gridRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                     activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                     sheet = activeForm.Sheet
                     ' Each region is exported with its own string-table label, and its text is
                     ' kept in memory for pasting back during Undo.
                     _gridText = SheetFileHelpers.ExportRangeToTempFile(sheet, _gridRange, StringTable.ReadString(1452742))
                     activeForm.Sheet = sheet
                     If _gridText = "" Then Return False
                  Else
                     Return False
                  End If
               End If
            End With

            ' Notes are captured only when they will be shown. The summary row is captured in
            ' every case, whatever the validation flag.
            If _state.ShowNotes Then
               If _notesRange Is Nothing Then
                  _notesRange = New FarPoint.Win.Spread.Model.CellRange(0, _state.NumOutputColumns - 1, 1, _state.NumVariables)
               End If
               With _notesRange
                  If (Not (_notesRange) Is Nothing) Then
                     If _notesRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                        activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                        sheet = activeForm.PreviewSheet
                        _notesText = SheetFileHelpers.ExportRangeToTempFile(sheet, _notesRange, StringTable.ReadString(1452767))
                        activeForm.PreviewSheet = sheet
                        If _notesText = "" Then Return False
                     Else
                        Return False
                     End If
                  End If
               End With
            End If

            ' The summary occupies row 2 of PreviewSheet, the notes row 0 and the header row 7.
            ' Each is one row by NumVariables columns, starting at column NumOutputColumns - 1.
            If (_summaryRange Is Nothing) Then _summaryRange = New FarPoint.Win.Spread.Model.CellRange(2, _state.NumOutputColumns - 1, 1, _state.NumVariables)
            With _summaryRange
               If (Not (_summaryRange) Is Nothing) Then
                  If _summaryRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                     activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                     sheet = activeForm.PreviewSheet
                     _summaryText = SheetFileHelpers.ExportRangeToTempFile(sheet, _summaryRange, StringTable.ReadString(1452800))
                     activeForm.PreviewSheet = sheet
                     If _summaryText = "" Then Return False
                  Else
                     Return False
                  End If
               End If
            End With

            If _state.ShowHeader = True Then
               If _headerRange Is Nothing Then
                  ' Header capture, like notes, depends on ShowHeader. The flag is read again
                  ' during Undo, so it must not change between capture and restore.
                  _headerRange = New FarPoint.Win.Spread.Model.CellRange(7, _state.NumOutputColumns - 1, 1, _state.NumVariables)
               End If
               With _headerRange
                  If (Not (_headerRange) Is Nothing) Then
                     If _headerRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                        activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                        sheet = activeForm.PreviewSheet
                        _headerText = SheetFileHelpers.ExportRangeToTempFile(sheet, _headerRange, StringTable.ReadString(1452841))
                        activeForm.PreviewSheet = sheet
                        If _headerText = "" Then Return False
                     Else
                        Return False
                     End If
                  End If
               End With
            End If
         End If
         ' Also reached when nothing needed saving because a snapshot already existed.
         Return True
      End Function
      ''' <summary>
      ''' Puts back the captured regions. The order is: summary, then a clear and repaste of the
      ''' grid, then row changes are applied, then notes and header, and finally column widths. Each
      ''' failed range check resets _autoRecalcFlag and returns False, leaving earlier pastes in
      ''' place.
      ''' </summary>
      Public Overrides Function Undo(ByVal sender As Object) As Boolean
         ' Stays True for the whole restore. Every exit path, including failures, sets it back to
         ' False.
         AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
         If _state.ShowNotes Then
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetActiveCell(_notesRange.Row, _notesRange.Column)
         ElseIf _validationFlag = True Then
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetActiveCell(_summaryRange.Row, _summaryRange.Column)
         ElseIf (_state.ShowHeader = True) Then
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetActiveCell(_headerRange.Row, _headerRange.Column)
         End If
         ' The grid's active cell goes to the top-left of the snapshot range before the selections
         ' are rebuilt.
         AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_gridRange.Row, _gridRange.Column)
         FilterEvaluator.EnsureActiveRowVisible()
         AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
         AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()

         Dim activeForm As ZENDEZO.GrdFrm
         Dim sheet As FarPoint.Win.Spread.SheetView
         With _gridRange
            If ((.RowCount > 0) And (.ColumnCount > 0)) Then
               activeForm = AppHost.ActiveDataFactory.GetActiveForm()
               sheet = activeForm.Sheet
               ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
               activeForm.Sheet = sheet
            End If
         End With
         If _state.ShowNotes = True Then
            With _notesRange
               If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.PreviewSheet
                  ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                  activeForm.PreviewSheet = sheet
               End If
            End With
         End If
         If _validationFlag = True Then
            With _summaryRange
               If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.PreviewSheet
                  ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                  activeForm.PreviewSheet = sheet
               End If
            End With
         End If
         If _state.ShowHeader = True Then
            With _headerRange
               If ((.RowCount > 0) And (.ColumnCount > 0)) Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.PreviewSheet
                  ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                  activeForm.PreviewSheet = sheet
               End If
            End With
         End If

         ' The summary is pasted only when validation ran, even though SaveUndoState captured it
         ' in every case.
         If (_validationFlag = True) Then
            If _summaryRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
               If _summaryText <> "" Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.PreviewSheet
                  SheetFileHelpers.PasteTextToRange(sheet, _summaryRange, _summaryText, True)
                  activeForm.PreviewSheet = sheet
               End If
            Else
               AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
               Return False
            End If
         End If
         activeForm = AppHost.ActiveDataFactory.GetActiveForm()
         sheet = activeForm.Sheet
         ' Clears _outputRange.RowCount rows (NumDisplayColumns) so rows written past NumCases by
         ' the calculation are removed before the NumCases-row snapshot is pasted back.
         ProcDataHelpers.ClearSheetRange(sheet, 0, _state.NumOutputColumns - 1, _outputRange.RowCount, _state.NumVariables, True)
         activeForm.Sheet = sheet

         ' An empty _gridText skips the paste but still counts as success.
         If _gridRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
            If _gridText <> "" Then
               activeForm = AppHost.ActiveDataFactory.GetActiveForm()
               sheet = activeForm.Sheet
               SheetFileHelpers.PasteTextToRange(sheet, _gridRange, _gridText, True)
               activeForm.Sheet = sheet
            End If
         Else
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            Return False
         End If


         Dim gridRange As FarPoint.Win.Spread.Model.CellRange = _gridRange
         ' Passes one-based bounds. For example, a grid range at row 0 with 100 rows, starting at
         ' column 2 with 4 columns, gives rows 1 to 100 and columns 3 to 6.
         Dim fw As Boolean = FilterEvaluator.TryApplyRowChanges(gridRange.Row + 1, gridRange.Row + gridRange.RowCount, gridRange.Column + 1, gridRange.Column + gridRange.ColumnCount, False, True)


         ' Notes and header are restored after the grid and its row changes, and are each guarded
         ' by the same Show flags used at capture time.
         If _state.ShowNotes = True Then
            If _notesRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
               If _notesText <> "" Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.PreviewSheet
                  SheetFileHelpers.PasteTextToRange(sheet, _notesRange, _notesText, True)
                  activeForm.PreviewSheet = sheet
               End If
            Else
               AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
               Return False
            End If
         End If
         If _state.ShowHeader = True Then
            If _headerRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
               If _headerText <> "" Then
                  activeForm = AppHost.ActiveDataFactory.GetActiveForm()
                  sheet = activeForm.PreviewSheet
                  SheetFileHelpers.PasteTextToRange(sheet, _headerRange, _headerText, True)
                  activeForm.PreviewSheet = sheet
               End If
            Else
               AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
               Return False
            End If
         End If

         Dim col As Integer
         ' put stuff back the way it was before
         For col = 1 To _state.NumVariables
            ' The same saved width is applied to Sheet and PreviewSheet, and to the
            ' descriptive-statistics view when it is showing, so all three stay aligned.
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetColumnWidth((_state.VarHandles(col) - 1), _columnWidths(col))
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetColumnWidth((_state.VarHandles(col) - 1), _columnWidths(col))
            If AppHost.ActiveDataFactory.GetActiveForm().DescStatShowingFlag = True Then AppHost.ActiveDataFactory.GetActiveForm().GetSheetView().SetColumnWidth((_state.VarHandles(col) - 1), _columnWidths(col))
         Next
         AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
         ' Leaves the form in the same processor and recalculation state that PerformUndoAction
         ' leaves it in.
         AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False

         Dim fS As Boolean = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Focus()
         Return True
      End Function
      ''' <summary>
      ''' Builds the display text from the title of the procedure entry for this panel kind,
      ''' followed by a fixed suffix from the string table.
      ''' </summary>
      Public Overrides Function ToString() As String
         Return GlobalSettings.ProcedureEntries(CInt(_panelKind)).Title + StringTable.ReadString(1452874)
      End Function
   End Class
End Namespace
