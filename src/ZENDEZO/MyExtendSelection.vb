Namespace ZENDEZO

''' <summary>
''' The data grid's Ctrl+Shift+arrow actions (FormatParser puts them in the grid's action map): each
''' selects from the active cell to the last cell with data in its direction, or to the sheet's edge
''' when there is none.
''' </summary>
Public MustInherit Class MyExtendSelection
    Inherits FarPoint.Win.Spread.Action

    Private ReadOnly _rowStep, _columnStep As Integer

    Protected Sub New(ByVal rowStep As Integer, ByVal columnStep As Integer)
        _rowStep = rowStep
        _columnStep = columnStep
    End Sub

    Public Overrides Sub PerformAction(ByVal sender As Object)
        Dim sheet As FarPoint.Win.Spread.SheetView = DirectCast(sender, FarPoint.Win.Spread.SpreadView).GetSheetView()
        Dim row As Integer = sheet.ActiveRowIndex, column As Integer = sheet.ActiveColumnIndex
        Dim lastRow As Integer = row, lastColumn As Integer = column
        Dim hasData As Boolean = False
        Do While row + _rowStep >= 0 AndAlso row + _rowStep < sheet.RowCount AndAlso column + _columnStep >= 0 AndAlso column + _columnStep < sheet.ColumnCount
            row += _rowStep
            column += _columnStep
            If Not IsNothing(sheet.GetValue(row, column)) AndAlso CStr(sheet.GetValue(row, column)) <> "" Then
                lastRow = row
                lastColumn = column
                hasData = True
            End If
        Loop
        If Not hasData Then
            lastRow = row
            lastColumn = column
        End If
        sheet.ClearSelection()
        sheet.AddSelection(Math.Min(sheet.ActiveRowIndex, lastRow), Math.Min(sheet.ActiveColumnIndex, lastColumn), Math.Abs(lastRow - sheet.ActiveRowIndex) + 1, Math.Abs(lastColumn - sheet.ActiveColumnIndex) + 1)
    End Sub
End Class

Public Class MyExtendSelectionDown
    Inherits MyExtendSelection
    Public Sub New()
        MyBase.New(1, 0)
    End Sub
End Class

Public Class MyExtendSelectionUp
    Inherits MyExtendSelection
    Public Sub New()
        MyBase.New(-1, 0)
    End Sub
End Class

Public Class MyExtendSelectionLeft
    Inherits MyExtendSelection
    Public Sub New()
        MyBase.New(0, -1)
    End Sub
End Class

Public Class MyExtendSelectionRight
    Inherits MyExtendSelection
    Public Sub New()
        MyBase.New(0, 1)
    End Sub
End Class

End Namespace
