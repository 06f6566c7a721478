Namespace Reporting
''' <summary>
''' Clears the selected cells (or the active cell) of a panel's spreadsheet, the Clear item of its
''' edit menu; Undo writes the cleared values back.
''' </summary>
Friend NotInheritable Class CustomUndoAction
    Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

    Private _sheet As FarPoint.Win.Spread.SheetView
    Private _range As FarPoint.Win.Spread.Model.CellRange
    Private _values(,) As Object

    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        _sheet = SheetOf(sender)
        If _sheet Is Nothing Then Return False
        _range = FormatParser.GetSelectionOrActiveCell(_sheet, 0)
        ReDim _values(_range.RowCount - 1, _range.ColumnCount - 1)
        For r As Integer = 0 To _range.RowCount - 1
            For c As Integer = 0 To _range.ColumnCount - 1
                _values(r, c) = _sheet.GetValue(_range.Row + r, _range.Column + c)
            Next c
        Next r
        _sheet.ClearRange(_range.Row, _range.Column, _range.RowCount, _range.ColumnCount, True)
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        If _sheet Is Nothing OrElse _values Is Nothing Then Return False
        For r As Integer = 0 To _range.RowCount - 1
            For c As Integer = 0 To _range.ColumnCount - 1
                _sheet.SetValue(_range.Row + r, _range.Column + c, _values(r, c))
            Next c
        Next r
        Return True
    End Function
End Class
End Namespace
