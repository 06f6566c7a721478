' Undo actions for a FarPoint Spread preview sheet, each built once and then driven by the undo
' manager through PerformUndoAction (do/redo) and Undo. CellRangeGroupUndoAction records which
' header columns on row 8 were marked before a click, snapshots the header text to a temp file,
' and then selects and marks the clicked columns. FilterUndoAction2 saves the old filter to a temp
' file and applies the new one. CellEditSnapshot swaps a single cell between a given old and new
' value. A _completed flag in the first two classes makes SaveUndoState capture state only on the
' first PerformUndoAction, so a redo does not overwrite the saved prior state.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo

Namespace Reporting
    Friend NotInheritable Class CellRangeGroupUndoAction
        Inherits UndoAction
        Dim _completed As Boolean 'completed
        Dim _sheet As SheetView
        Dim _clickedRanges() As CellRange
        Dim _clickedCount As Integer
        Dim _previousCount As Integer
        Dim _previousRanges() As CellRange
        Dim _savedText As String
        Dim _headerRange As CellRange
        Dim _nearestColumn As Integer

        ''' <summary>
        ''' columns is read from index 1 to count, and index 0 is ignored. Every range array here is
        ''' 1-based with slot 0 unused, which is why loops run from 1.
        ''' </summary>
        Friend Sub New(ByVal count As Integer, ByVal columns() As Integer)
            MyBase.New()
            _sheet = AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet
            ReDim _clickedRanges(0)
            ReDim _previousRanges(0)

            ' If count is 0 the loop below never runs, so this stays negative and SaveUndoState
            ' then derives the column from the previously marked columns.
            _nearestColumn = -GlobalSettings.FirstRowIndex 'set to pass test below
            _clickedCount = count
            ReDim _clickedRanges(_clickedCount)
            Dim col As Integer
            For col = 1 To _clickedCount
                ' Columns arrive 1-based and are stored 0-based. For example, columns 3 and 5
                ' become CellRange(8,2,1,1) and CellRange(8,4,1,1).
                _clickedRanges(col) = New CellRange(8, columns(col) - 1, 1, 1)
                _nearestColumn = SpecialFunctions.MinOf(Math.Abs(_nearestColumn), columns(col))
            Next

            ' Spans row 8 from column 0 across FirstRowIndex columns. This is the block whose text
            ' is exported before the change and pasted back on undo.
            _headerRange = New CellRange(8, 0, 1, GlobalSettings.FirstRowIndex)
        End Sub

        ''' <summary>
        ''' When SaveUndoState fails, the If is skipped and the function returns its default value,
        ''' False, so nothing on the sheet changes.
        ''' </summary>
        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            If SaveUndoState() Then
                If _nearestColumn > 0 Then
                    _sheet.SetActiveCell(8, _nearestColumn - 1)
                Else
                    _sheet.SetActiveCell(8, 0)
                End If
                _sheet.Models.Selection.ClearSelection()
                Dim col, i As Integer
                With _headerRange ' FarPoint.Win.Spread.Model.CellRange
                    ' The header row is wiped before selecting, so only the marks written below
                    ' remain.
                    ProcDataHelpers.ClearSheetRange(_sheet, .Row, .Column, .RowCount, .ColumnCount, True)
                End With

                If _clickedCount > 0 Then
                    For col = 1 To _clickedCount
                        With _clickedRanges(col) ' FarPoint.Win.Spread.Model.CellRange
                            ProcDataHelpers.SelectSheetRange(_sheet, .Row, .Column, .RowCount, .ColumnCount)
                        End With
                    Next
                Else 'undoing a clear, so use the other array
                    For i = 1 To _previousCount
                        With _previousRanges(i) ' FarPoint.Win.Spread.Model.CellRange
                            ProcDataHelpers.SelectSheetRange(_sheet, .Row, .Column, .RowCount, .ColumnCount)
                        End With
                    Next
                End If

                Dim info As AppEnums.VarInfoType
                Dim j As Integer
                ' Writes back to the 1-based column (Column + 1). With clicks on columns 3 and 5,
                ' both get "Filtered on each group". A single click gets just "Filtered".
                For j = 1 To _clickedCount
                    info.GroupBy = "Filtered" &
                        If(_clickedCount > 1, " on each group", "")
                    ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Eight, _clickedRanges(j).Column + 1, info)
                Next
                _completed = True
                Return True
            End If
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            ' Runs only before the first successful perform, so a redo keeps the state captured
            ' originally.
            If Not _completed Then
                Dim info As AppEnums.VarInfoType
                'Find the columns previously selected
                Dim findNearest As Boolean
                Dim col As Integer
                _previousCount = 0
                findNearest = _nearestColumn < 0
                ' Scans 1-based columns 1 through FirstRowIndex and treats any non-empty GroupBy
                ' as a previously marked column, growing _previousRanges one slot at a time.
                For col = 1 To GlobalSettings.FirstRowIndex
                    ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Eight, col, info)
                    If info.GroupBy <> "" Then
                        _previousCount += 1
                        ReDim Preserve _previousRanges(_previousCount)
                        _previousRanges(_previousCount) = New CellRange(8, col - 1, 1, 1)
                        If findNearest Then _nearestColumn =
                            SpecialFunctions.MinOf(Math.Abs(_nearestColumn), col)
                    End If
                Next

                If _headerRange IsNot Nothing Then
                    If _headerRange.IsValidRange(_sheet, False) Then
                        ' An empty result from the export, or an invalid range, makes the whole
                        ' action refuse to run.
                        _savedText = SheetFileHelpers.ExportRangeToTempFile _
                            (_sheet, _headerRange, " button[")
                        If _savedText = "" Then Return False
                    Else
                        Return False
                    End If
                End If
            End If
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            ' Prefers the columns marked before the action. It falls back to the clicked ones when
            ' none were marked.
            If _previousCount > 0 Then
                _sheet.SetActiveCell(_previousRanges(1).Row, _previousRanges(1).Column)
                _sheet.Models.Selection.ClearSelection()
                For col As Integer = 1 To _previousCount
                    With _previousRanges(col)
                        ProcDataHelpers.SelectSheetRange(_sheet, .Row, .Column, .RowCount, .ColumnCount)
                    End With
                Next
            Else
                If _clickedCount > 0 Then _sheet.SetActiveCell(_clickedRanges(1).Row, _clickedRanges(1).Column)
                _sheet.Models.Selection.ClearSelection()
                For j As Integer = 1 To _clickedCount
                    With _clickedRanges(j)
                        ProcDataHelpers.SelectSheetRange(_sheet, .Row, .Column, .RowCount, .ColumnCount)
                    End With
                Next
            End If

            ' Switches the active form's processor mode before the saved header text is restored.
            AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Transform2
            'Now show the changed filter
            With _headerRange ' FarPoint.Win.Spread.Model.CellRange
                If .IsValidRange(_sheet, False) Then
                    ' An empty _savedText is skipped, leaving the cleared header in place.
                    If _savedText <> "" Then _
                    SheetFileHelpers.PasteTextToRange _
                    (_sheet, _headerRange, _savedText, False)
                Else
                    Return False
                End If
            End With
            Return True
        End Function

        Public Overrides Function ToString() As String
            Return " column clicked "
        End Function
    End Class 'CellRangeGroupUndoAction

    ''' <summary>
    ''' Replaces the active filter with a new one and restores the old one on undo by way of a saved
    ''' settings file.
    ''' </summary>
    Friend NotInheritable Class FilterUndoAction2
        Inherits UndoAction

        Dim _completed As Boolean 'completed
        Dim _newFilter As AppEnums.FilterType
        Dim _oldFilter As AppEnums.FilterType
        Dim _savedFilterFile As String

        Sub New(ByVal newFilter As AppEnums.FilterType, ByVal oldFilter As AppEnums.FilterType)
            ' Keeps clones so later edits to the caller's filter objects do not alter what redo
            ' applies.
            _newFilter = DirectCast(newFilter.Clone, AppEnums.FilterType)
            _oldFilter = DirectCast(oldFilter.Clone, AppEnums.FilterType)
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            If SaveUndoState() Then
                With AppHost.ActiveDataFactory.GetActiveForm()
                    ._groupByDefinition.ActiveFilter = _newFilter
                    ' Applies the filter to the preview sheet, then runs validation against the
                    ' new filter.
                    SheetFileHelpers.ApplyFilterSelection(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, ._groupByDefinition.ActiveFilter, True)
                End With
                FilterEvaluator.RunValidation()
                _completed = True
                Return True
            End If
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            If Not _completed Then
                ' Written only on the first perform. Undo later imports this file to bring back
                ' the old filter.
                _savedFilterFile = SheetFileHelpers.WriteFilterToTempFile(_oldFilter, "Remove all filters")
            End If
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            ' Applies the current active filter before and after importing the saved file, so the
            ' sheet reflects whatever filter the import leaves active.
            SheetFileHelpers.ApplyFilterSelection(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.ActiveFilter, True)
            SheetFileHelpers.ImportSettingsFile(_savedFilterFile)
            SheetFileHelpers.ApplyFilterSelection(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.ActiveFilter, True)
            Return True
        End Function

        Public Overrides Function ToString() As String
            Return " remove all filters"
        End Function
    End Class 'FilterUndoAction2

    Friend NotInheritable Class CellEditSnapshot
        Inherits CellEditUndoAction

        Dim _message As String 'msg to user about regarding which button was clicked

        ''' <summary>
        ''' The caller supplies oldVal, and it overwrites whatever the base constructor stored in
        ''' oldValue. Undo and redo then swap exactly these two values.
        ''' </summary>
        Public Sub New(ByVal view As SheetView, ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal newVal As Object, ByVal oldVal As Object, ByVal message As String)
            MyBase.New(view, rowIndex, columnIndex, newVal, False)
            oldValue = oldVal
            _message = message 'msg to user about regaring which button was clicked
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Return ApplyValue(newValue)
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Return ApplyValue(oldValue)
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            Return MyBase.SaveUndoState()
        End Function

        ''' <summary>
        ''' Shared by redo and undo. Any exception while setting, activating or selecting the cell
        ''' is swallowed and reported as False to the undo manager.
        ''' </summary>
        Private Function ApplyValue(ByVal value As Object) As Boolean
            Try
                sheetView.SetValue(row, column, value)
                sheetView.SetActiveCell(row, column)
                sheetView.Models.Selection.ClearSelection()
                ProcDataHelpers.SelectSheetRange(sheetView, row, column, 1, 1) 'select and show the cell
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        Public Overrides Function ToString() As String
            ' Builds the undo description from the bracketed part of the message followed by the
            ' row and column labels of the edited cell.
            Dim s0 As String = "filter button in " & sheetView.Rows(row).Label & " " & sheetView.Columns(column).Label
            Return SheetFileHelpers.ExtractBracketedName(_message) & s0
        End Function
    End Class 'CellEditSnapshot
End Namespace
