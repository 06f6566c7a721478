' Pastes clipboard text into a spreadsheet sheet as an undoable action. When the action is
' performed for the first time, PreparePaste reads and splits the clipboard, sizes the target
' block and can cancel with a message. SaveUndoState then captures the block's prior contents, and
' ApplyPaste writes the cells. Undo writes the captured text back. Later performs skip preparation
' and capture and write the same split lines again, so the shared fields must stay unchanged
' between calls.
Option Explicit Off



Imports Microsoft.VisualBasic.ControlChars
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo
Namespace Reporting
    Friend NotInheritable Class ClipboardPasteUndoAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
        ''' <summary>
        ''' Holds the block's prior contents, captured once before the first paste. While it is
        ''' empty, SaveUndoState returns False and Undo writes nothing.
        ''' </summary>
        Dim _restoreText As String '復元用文字列(バイナリデータ)
        Dim _extraSelectionCount As Integer '複数範囲選択セルカウント
        Dim _sheet As SheetView '対象スプレッドオブジェクト
        ''' <summary>
        ''' Block written by the paste, whose top-left matches the target and whose size is
        ''' _pasteRowCount by _pasteColumnCount. Perform, redo, the failure path and Undo all reuse
        ''' it.
        ''' </summary>
        Friend _sourceRange As CellRange '履歴管理に登録されるペースト範囲
        Friend _targetRange As CellRange '入力開始セル
        Dim _pasteText As String '貼り付けデータ加工用
        Dim _cancelled As Boolean
        ''' <summary>
        ''' Stays False until a paste succeeds, so a cancelled or failed first attempt runs
        ''' preparation, with its dialogs, again on the next call.
        ''' </summary>
        Dim _performed As Boolean = False
        Dim _clipboardText As String '貼り付け文字列のコピー
        Dim _isVertical As Boolean '貼り付け方向（縦ならTrue,横ならFalse）
        Dim _rows As Integer '選択行
        Dim _lineCount As Integer
        Dim _targetRowCount As Integer
        Dim _cols As Integer '選択列
        Dim _fieldCount As Integer
        Dim _targetColumnCount As Integer
        ''' <summary>
        ''' Both arrays are filled by SeriesModule.SplitByAnyChar and read from index 1. _fields is
        ''' overwritten for every line.
        ''' </summary>
        Dim _lines() As String '貼り付け文字列分割配列
        Dim _fields() As String '貼り付け用配列
        Dim _textLength As Integer
        ''' <summary>
        ''' Tiling counts from PreparePaste. They are 1 unless the selection is an exact multiple of
        ''' the clipboard grid.
        ''' </summary>
        Dim _columnRepeat As Integer
        Dim _rowRepeat As Integer
        Dim _reserved As Object
        Dim _pasteColumnCount As Integer
        Dim _pasteRowCount As Integer
        Dim _activeCell As Cell
        ''' <summary>
        ''' Set only for the Normal target. It also decides whether ApplyPaste suspends layout and
        ''' whether row changes are re-applied.
        ''' </summary>
        Dim _isDataSheet As Boolean
        Public Sub New(ByVal isVertical As Boolean)
            _isVertical = isVertical
        End Sub
        Public Overrides Function PerformUndoAction(sender As Object) As Boolean
            If _performed = False Then
                ' Only the Normal and Pressed targets can take a paste. Any other target refuses
                ' the action before the clipboard is read.
                If AppHost.Forms.GetActiveForm().CurrentTarget = AppEnums.ActiveTarget.Normal Then
                    _sheet = AppHost.Forms.GetActiveForm().GetDataSheet()
                    _isDataSheet = True
                ElseIf AppHost.Forms.GetActiveForm().CurrentTarget = AppEnums.ActiveTarget.Pressed Then
                    _sheet = AppHost.Forms.GetActiveForm().GetSpread().ActiveSheet
                Else
                    Return False
                End If
                PreparePaste(_cancelled)
                If _cancelled = True Then
                    Return False
                End If
            End If
            ' On the first call this captures the block before anything is written. On later calls
            ' it only checks that a capture exists.
            If Me.SaveUndoState() = True Then
                Dim range As CellRange = _sourceRange
                AppHost.Forms.GetActiveForm().IsPasting = True
                ' The active cell and selection are reset to their pre-paste state, so redo shows
                ' the same selection as the original paste.
                _sheet.SetActiveCell(_activeCell.Row.Index, _activeCell.Column.Index)
                _sheet.Models.Selection.ClearSelection()
                _sheet.Models.Selection.SetSelection(range.Row, range.Column, _pasteRowCount, _pasteColumnCount)
                Try
                    ApplyPaste(_isDataSheet)
                Catch
                    ' The block is put back as it was before the paste, then the error is passed on.
                    SheetFileHelpers.PasteTextToRange(_sheet, _sourceRange, _restoreText, False)
                    AppHost.Forms.GetActiveForm().IsPasting = False
                    Throw
                End Try
                ' The row and column bounds passed here are one above the 0-based range values.
                ' ApplyPaste's write positions carry the same one-step offset.
                If _isDataSheet = True Then
                    Dim applied As Boolean = FilterEvaluator.TryApplyRowChanges(range.Row + 1, range.Row + range.RowCount, range.Column + 1, range.Column + range.ColumnCount, False, True)
                End If
                AppHost.Forms.GetActiveForm().IsPasting = False
                _performed = True
                Return True
            Else
                Return False

            End If
        End Function
        ''' <summary>
        ''' Capture happens only before the first paste. _activeCell is recorded here as well, so
        ''' Undo and redo can restore it.
        ''' </summary>
        Protected Overrides Function SaveUndoState() As Boolean
            If _performed = False Then
                If _sheet IsNot Nothing Then
                    FormatParser.NormalizeRange(_sheet, _sourceRange, False)
                    _activeCell = _sheet.ActiveCell
                    If _sourceRange IsNot Nothing Then
                        If _sourceRange.IsValidRange(_sheet, False) = True Then
                            _restoreText = SheetFileHelpers.ExportRangeToTempFile(_sheet, _sourceRange, StringTable.ReadString(1449720))
                        End If
                    End If
                End If

            End If
            ' An empty capture also covers the cases of no sheet or an invalid range.
            If _restoreText = "" Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Reselects the recorded active cell and block, then writes the captured text back over
        ''' the block. An invalid range returns False and clears the pasting flag first.
        ''' </summary>
        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Dim range As CellRange = _sourceRange
            AppHost.Forms.GetActiveForm().IsPasting = True
            _sheet.SetActiveCell(_activeCell.Row.Index, _activeCell.Column.Index)
            _sheet.Models.Selection.ClearSelection()
            _sheet.Models.Selection.SetSelection(range.Row, range.Column, _pasteRowCount, _pasteColumnCount)
            If range.IsValidRange(_sheet, False) = True Then
                If _restoreText <> "" Then
                    SheetFileHelpers.PasteTextToRange(_sheet, _sourceRange, _restoreText, False)
                End If
            Else
                AppHost.Forms.GetActiveForm().IsPasting = False
                Return False
            End If
            If _isDataSheet = True Then
                Dim applied As Boolean = FilterEvaluator.TryApplyRowChanges(range.Row + 1, range.Row + range.RowCount, range.Column + 1, range.Column + range.ColumnCount, False, True)
            End If
            AppHost.Forms.GetActiveForm().IsPasting = False
            Return True
        End Function
        ''' <summary>
        ''' The undo-history label depends only on the paste direction.
        ''' </summary>
        Public Overrides Function ToString() As String
            If _isVertical Then
                Return StringTable.ReadString(1449731)
            Else
                Return StringTable.ReadString(415716)
            End If
        End Function
        ''' <summary>
        ''' Writes the split clipboard lines into the sheet, tiling them _rowRepeat by _columnRepeat
        ''' times. Only the data sheet has its layout suspended, and the Finally block resumes it.
        ''' </summary>
        Private Sub ApplyPaste(ByVal lockLayout As Boolean)
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            If lockLayout Then
                AppHost.Forms.GetActiveForm().GetSpreadControl().SuspendLayout()
            End If
            Dim counter As Integer
            Dim fieldIndex As Integer
            Dim blockColumn As Integer
            Dim lineIndex As Integer
            Dim lineFields As Integer
            Try
                If _isVertical = False Then
                    ' Horizontal mode: each line fills one row. counter keeps growing across row
                    ' blocks, so the second block starts just below the first.
                    For rowBlock As Integer = 1 To _rowRepeat
                        For lineNo As Integer = 1 To _rows
                            counter = counter + 1
                            If counter Mod 1000 = 0 Then
                                ' The + binds tighter than the &, so the row number is added first
                                ' and then appended to the message text. The message updates every
                                ' 1000 rows.
                                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1449758) & _sourceRange.Row + counter, True, True)
                            End If
                            ' Each line is split again here. lineFields takes this line's own field
                            ' count, so a short line writes fewer cells.
                            lineFields = SeriesModule.SplitByAnyChar(_lines(lineNo), StringTable.ReadString(279731), _fields)
                            For columnBlock As Integer = 1 To _columnRepeat
                                ' Each column block starts _cols columns further right. For
                                ' example, with _cols = 3 the second block writes from offset 4,
                                ' even when this line has fewer fields.
                                fieldIndex = (columnBlock - 1) * _cols
                                For fieldNo As Integer = 1 To lineFields
                                    fieldIndex = fieldIndex + 1
                                    ProcDataHelpers.WriteCellValue(_sheet, _sourceRange.Row + counter, _sourceRange.Column + fieldIndex, _fields(fieldNo))
                                Next
                            Next
                        Next
                    Next
                Else
                    ' Vertical mode: each line fills one column. counter carries the column offset
                    ' across blocks, and fieldIndex runs down the rows.
                    For blockColumn = 1 To _columnRepeat
                        For lineIndex = 1 To _cols
                            counter = counter + 1
                            ' This test uses the line number within the block, not counter, so the
                            ' status message updates every 100 lines of each block.
                            If lineIndex Mod 100 = 0 Then
                                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1449783) & _sourceRange.Column + counter, True, True)
                            End If
                            lineFields = SeriesModule.SplitByAnyChar(_lines(lineIndex), StringTable.ReadString(279731), _fields)
                            For rowBlock As Integer = 1 To _rowRepeat
                                fieldIndex = (rowBlock - 1) * _rows
                                For fieldNo As Integer = 1 To lineFields
                                    fieldIndex = fieldIndex + 1
                                    ' Only this mode converts numeric text to Double. The
                                    ' horizontal loop writes every field as a string.
                                    If IsNumeric(_fields(fieldNo)) = True Then
                                        ProcDataHelpers.WriteCellValue(_sheet, _sourceRange.Row + fieldIndex, _sourceRange.Column + counter, CDbl(_fields(fieldNo)))
                                    Else
                                        ProcDataHelpers.WriteCellValue(_sheet, _sourceRange.Row + fieldIndex, _sourceRange.Column + counter, _fields(fieldNo))
                                    End If
                                Next
                            Next
                        Next
                    Next
                End If

            Finally
                ' Runs on success and before a write's error is passed on, so the layout is always
                ' resumed.
                ProcDataHelpers.SetStatusMessage("", False, False)
                Cursor.Current = Cursors.Default
                If lockLayout Then
                    AppHost.Forms.GetActiveForm().GetSpreadControl().ResumeLayout()
                End If
            End Try
        End Sub
        ''' <summary>
        ''' Sets cancel and returns early, after showing a message, when the selection has several
        ''' areas, the clipboard holds no usable text, the block exceeds a limited sheet or it
        ''' touches locked columns. Otherwise it fills the grid sizes, tiling counts and
        ''' _sourceRange.
        ''' </summary>
        Private Sub PreparePaste(ByRef cancel As Boolean)
            _extraSelectionCount = _sheet.SelectionCount - 1
            If _extraSelectionCount > 0 Then
                Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(1449814), StringTable.ReadString(1449970), MessageBoxButtons.OK)
                cancel = True
                Return
            End If
            ' The target is the selection, or the active cell when nothing is selected. Only its
            ' top-left and size are used below.
            _targetRange = FormatParser.GetSelectionOrActiveCell(_sheet, 0)
            FormatParser.NormalizeRange(_sheet, _targetRange, False)
            If AppHost.Computer.Clipboard.ContainsText Then
                _clipboardText = AppHost.Computer.Clipboard.GetText
                _textLength = Len(_clipboardText)
                If _textLength > 0 Then
                    ' Every occurrence of one string-table text is turned into the line separator.
                    ' A separator is then appended, so the final line is always terminated.
                    _pasteText = Replace(_clipboardText, StringTable.ReadString(199251), StringTable.ReadString(388016))
                    If Right(_pasteText, 1) <> StringTable.ReadString(388016) Then
                        _pasteText = _pasteText & StringTable.ReadString(388016)
                    End If
                    ' The trailing separator leaves one extra empty piece, which the - 1 drops.
                    ' MeasureWidth, the same call the loop below uses to keep the wider count,
                    ' holds the result at 1 or more.
                    _lineCount = SpecialFunctions.MeasureWidth(SeriesModule.SplitByAnyChar(_pasteText, StringTable.ReadString(388016), _lines) - 1, 1)
                    ' The grid width comes from the widest line, so every field lies in the block.
                    _fieldCount = SeriesModule.SplitByAnyChar(_lines(1), StringTable.ReadString(279731), _fields)
                    For lineNo As Integer = 2 To _lineCount
                        _fieldCount = SpecialFunctions.MeasureWidth(_fieldCount, SeriesModule.SplitByAnyChar(_lines(lineNo), StringTable.ReadString(279731), _fields))
                    Next
                    ' Direction swaps the grid. For example, three lines with at most four fields
                    ' give 3 rows by 4 columns horizontally, or 4 rows by 3 columns vertically.
                    If _isVertical = False Then
                        _rows = _lineCount
                        _cols = _fieldCount
                    Else
                        _rows = _fieldCount
                        _cols = _lineCount
                    End If

                    ' The data sheet is grown in both directions. Each limited sheet is grown only
                    ' along its free direction, and the paste is refused if the grid would pass 11
                    ' on its limited side.
                    If _sheet Is AppHost.Forms.GetActiveForm().GetDataSheet() Then
                        AppHost.Forms.GetActiveForm().EnsureRowCount(_targetRange.Row + _rows, 100)
                        AppHost.Forms.GetActiveForm().EnsureColumnCount(_targetRange.Column + _cols, 10)
                    ElseIf _sheet Is AppHost.Forms.GetActiveForm().GetRowLimitedSheet() Then
                        If _targetRange.Row + _rows > 11 Then

                            Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(1450001), StringTable.ReadString(1449970), MessageBoxButtons.OK)
                            cancel = True
                            Return
                        Else
                            AppHost.Forms.GetActiveForm().EnsureColumnCount(_targetRange.Column + _cols, 10)
                        End If

                    ElseIf _sheet Is AppHost.Forms.GetActiveForm().GetColumnLimitedSheet() Then
                        If _targetRange.Column + _cols > 11 Then
                            Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(1450001), StringTable.ReadString(1449970), MessageBoxButtons.OK)
                            cancel = True
                            Return
                        Else
                            AppHost.Forms.GetActiveForm().EnsureRowCount(_targetRange.Row + _rows, 100)
                        End If
                    End If
                    _targetRowCount = _targetRange.RowCount
                    _targetColumnCount = _targetRange.ColumnCount
                    ' Tiling happens only when both selection sizes divide evenly. For example, a
                    ' 6x4 selection with a 3x2 grid gives repeats of 2 and 2, while a 5x4
                    ' selection pastes the grid once. The divisions are exact, so assigning the
                    ' results to Integer loses nothing.
                    If (_targetRowCount Mod _rows = 0) And (_targetColumnCount Mod _cols = 0) Then
                        _rowRepeat = _targetRowCount / _rows
                        _columnRepeat = _targetColumnCount / _cols
                    Else
                        _rowRepeat = 1
                        _columnRepeat = 1
                    End If

                    _pasteColumnCount = _cols * _columnRepeat
                    _pasteRowCount = _rows * _rowRepeat
                    ' _sourceRange is built from the tiled size, not from the selection, so an
                    ' uneven selection larger than the grid only receives one copy.
                    _sourceRange = New CellRange(_targetRange.Row, _targetRange.Column, _pasteRowCount, _pasteColumnCount)
                    If _sheet Is AppHost.Forms.GetActiveForm().GetDataSheet() Then
                        ' Only the data sheet is checked for locked columns. The check starts one
                        ' column above the 0-based start, matching the offset used for writes.
                        If InputParser.HasLockedColumns(_sourceRange.Column + 1, _sourceRange.ColumnCount) = True Then
                            Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(1450167), StringTable.ReadString(1449970), MessageBoxButtons.OK)
                            cancel = True
                            Return
                        End If
                    End If
                Else
                    ' Clipboard text of length zero gets the same message and cancellation as a
                    ' clipboard with no text.
                    Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(1450497), StringTable.ReadString(1449970), MessageBoxButtons.OK)
                    cancel = True
                    Return
                End If
            Else
                Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(1450497), StringTable.ReadString(1449970), MessageBoxButtons.OK)
                cancel = True
                Return
            End If


        End Sub
    End Class

End Namespace
