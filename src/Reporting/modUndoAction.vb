' Implements two undoable edits on a FarPoint Spread sheet. The first writes a new value into one
' cell and writes the old value back on undo. The second saves a column's block of setting rows as
' text, applies one setting change, and pastes the saved text back on undo. Each class records its
' target state only on the first PerformUndoAction; isDone then keeps redo calls from recording it
' again, so undo and redo act on the same cell or saved text. For CellValueUndoAction2,
' PerformUndoAction must run before Undo or ToString, because its sheet and target cell are set
' there.
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Namespace Reporting
Friend NotInheritable Class CellValueUndoAction2
    Inherits UndoAction
    Private originalValue As Object
    Private newValue As Object
    Private sheet As FarPoint.Win.Spread.SheetView
    Private isDone As Boolean
    Private targetCell As FarPoint.Win.Spread.Cell

    ''' <summary>
    ''' Both values are kept as Object; Undo writes original and each perform or redo writes
    ''' changed.
    ''' </summary>
    Friend Sub New(ByVal original, ByVal changed)
        originalValue = original
        newValue = changed
    End Sub
    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        ' The sheet is chosen only on the first perform, so a redo reuses it even if the active
        ' form has changed since.
        If isDone = False Then
            If AppHost.ActiveDataFactory.GetActiveForm().ActiveTarget = AppEnums.ActiveTarget.Normal Then
                sheet = AppHost.ActiveDataFactory.GetActiveForm().GetDataSheet()
            ElseIf AppHost.ActiveDataFactory.GetActiveForm().ActiveTarget = AppEnums.ActiveTarget.Pressed Then
                sheet = AppHost.ActiveDataFactory.GetActiveForm().GetSpread().ActiveSheet
            Else
                ' Any other target leaves the action not done, with sheet and targetCell still
                ' unset.
                Return False
            End If

        End If
        ' On a redo, SaveUndoState keeps the cell captured the first time, so the redo writes to
        ' that cell rather than to whichever cell is now active.
        If SaveUndoState() Then
            sheet.SetActiveCell(targetCell.Row.Index, targetCell.Column.Index)
            sheet.Models.Selection.ClearSelection()
            ' Spread indexes are zero-based but WriteCellValue is passed them plus one, e.g. a
            ' cell at row index 4, column index 2 is written as 5, 3.
            ProcDataHelpers.WriteCellValue(sheet, targetCell.Row.Index + 1, targetCell.Column.Index + 1, newValue)
            isDone = True
            Return True
        End If
        Return False
    End Function
    Protected Overrides Function SaveUndoState() As Boolean
        If isDone = False Then
            ' Records the active cell once; this fixes the cell for all later redo and undo calls.
            targetCell = sheet.ActiveCell
        End If

        Return True
    End Function
    ''' <summary>
    ''' Writes the original value into the cell recorded at the first perform, with the same
    ''' active-cell and selection reset as PerformUndoAction.
    ''' </summary>
    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        sheet.SetActiveCell(targetCell.Row.Index, targetCell.Column.Index)
        sheet.Models.Selection.ClearSelection()
        ProcDataHelpers.WriteCellValue(sheet, targetCell.Row.Index + 1, targetCell.Column.Index + 1, originalValue)
        Return True
    End Function

    Public Overrides Function ToString() As String
        Dim location As String

        ' Uses the header labels of the row and column rather than their numeric indexes.
        location = "Cell at R:" & sheet.Rows(targetCell.Row.Index).Label & " C:" & sheet.Columns(targetCell.Column.Index).Label


        ' The quoted new value goes through ExtractBracketedName, and the location text is
        ' appended directly after it.
        Return SheetFileHelpers.ExtractBracketedName("'" & newValue & "'") & location
    End Function

End Class

Friend NotInheritable Class RangeUndoAction
    Inherits UndoAction
    Private isDone As Boolean
    ''' <summary>
    ''' The sheet is fixed when the action is constructed, from the active form's active sheet.
    ''' </summary>
    Private sheet As FarPoint.Win.Spread.SheetView = AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet()
    Private ranges(0) As Model.CellRange
    Private spareRanges(0) As Model.CellRange
    ''' <summary>
    ''' lastIndex stays 0, so every loop below covers only ranges(0).
    ''' </summary>
    Private lastIndex As Integer
    ''' <summary>
    ''' Holds one string per range from ExportRangeToTempFile; an empty string means nothing was
    ''' saved for that range.
    ''' </summary>
    Private savedData() As String
    Private varInfo As AppEnums.VarInfoType
    Private columnNumber As Integer
    Private changedField As AppEnums.SettingKey

    Friend Sub New(ByVal field As AppEnums.SettingKey, ByVal column As Integer, ByVal info As AppEnums.VarInfoType)
        changedField = field
        varInfo = info
        columnNumber = column
        lastIndex = 0
        ReDim ranges(lastIndex)
        ' column is one-based, hence column - 1. Six uses the fixed row index 6, which is
        ' one-based row 7, the row that PerformUndoAction writes; column 3 gives CellRange(6, 2,
        ' 1, 1). The other keys use their own enum value as the row index. Zero and Two cover two
        ' rows because perform applies two fields for them. Any other key leaves ranges(0) as
        ' Nothing.
        Select Case changedField
            Case AppEnums.SettingKey.Six
                ranges(0) = New CellRange(6, column - 1, 1, 1)
            Case AppEnums.SettingKey.Zero
                ranges(0) = New CellRange(changedField, column - 1, 2, 1)
            Case AppEnums.SettingKey.Two
                ranges(0) = New CellRange(changedField, column - 1, 2, 1)
            Case AppEnums.SettingKey.Four
                ranges(0) = New CellRange(changedField, column - 1, 1, 1)
            Case AppEnums.SettingKey.Five
                ranges(0) = New CellRange(changedField, column - 1, 1, 1)
            Case AppEnums.SettingKey.Seven
                ranges(0) = New CellRange(changedField, column - 1, 1, 1)
            Case AppEnums.SettingKey.Eight
                ranges(0) = New CellRange(changedField, column - 1, 1, 1)
            Case AppEnums.SettingKey.Nine
                ranges(0) = New CellRange(changedField, column - 1, 1, 1)
        End Select


        ReDim savedData(lastIndex)
    End Sub
    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        If SaveUndoState() Then
            ' Moves the active cell to the start of the range and rebuilds the selection from the
            ' ranges before applying the change.
            sheet.SetActiveCell(ranges(0).Row, ranges(0).Column)
            sheet.Models.Selection.ClearSelection()
            For y As Integer = 0 To lastIndex
                With ranges(y)
                    ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
                End With
            Next

            Select Case changedField
                Case AppEnums.SettingKey.Zero
                    ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Zero, columnNumber, varInfo)
                    ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.One, columnNumber, varInfo)
                Case AppEnums.SettingKey.Two
                    ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Two, columnNumber, varInfo)
                    ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Three, columnNumber, varInfo)
                Case AppEnums.SettingKey.Six
                    ' Six writes varInfo.Transform directly to one-based row 7 instead of going
                    ' through ApplyVarInfoField.
                    ProcDataHelpers.WriteCellValue(sheet, 7, columnNumber, varInfo.Transform)
                Case AppEnums.SettingKey.Four
                    ProcDataHelpers.ApplyVarInfoField(changedField, columnNumber, varInfo)
                Case AppEnums.SettingKey.Five
                    ProcDataHelpers.ApplyVarInfoField(changedField, columnNumber, varInfo)
                Case AppEnums.SettingKey.Seven
                    ProcDataHelpers.ApplyVarInfoField(changedField, columnNumber, varInfo)
                Case AppEnums.SettingKey.Eight
                    ProcDataHelpers.ApplyVarInfoField(changedField, columnNumber, varInfo)
                Case AppEnums.SettingKey.Nine
                    ProcDataHelpers.ApplyVarInfoField(changedField, columnNumber, varInfo)
            End Select
            isDone = True
            Return True
        End If
    End Function
    Protected Overrides Function SaveUndoState() As Boolean
        ' The snapshot is taken only once, so a redo cannot overwrite the saved pre-change text
        ' with changed data.
        If isDone = False Then
            For y As Integer = 0 To lastIndex
                ' A range left as Nothing is skipped rather than treated as a failure.
                If ranges(y) IsNot Nothing Then
                    If ranges(y).IsValidRange(sheet, False) Then
                        ' The index is turned into a string with "" & y and passed as the third
                        ' argument to the export.
                        savedData(y) = SheetFileHelpers.ExportRangeToTempFile(sheet, ranges(y), "" & y)
                        If savedData(y) = "" Then
                            Return False
                        End If
                    Else
                        Return False
                    End If

                End If
            Next

        End If
        Return True
    End Function
    Public Overrides Function Undo(sender As Object) As Boolean
        sheet.SetActiveCell(ranges(0).Row, ranges(0).Column)
        sheet.Models.Selection.ClearSelection()
        For y As Integer = 0 To lastIndex
            With ranges(y)
                ProcDataHelpers.SelectSheetRange(sheet, .Row, .Column, .RowCount, .ColumnCount)
            End With
        Next

        ' The processor is set before the paste loop, so it stays set even if a later range turns
        ' out to be invalid and Undo returns False.
        AppHost.ActiveDataFactory.GetActiveForm().Processor = AppEnums.DataProcessor.Transform2

        For y As Integer = 0 To lastIndex
            If ranges(y).IsValidRange(sheet, False) Then
                ' A range with no saved text is left as it is.
                If savedData(y) <> "" Then
                    SheetFileHelpers.PasteTextToRange(sheet, ranges(y), savedData(y), False)
                End If
            Else
                Return False
            End If
        Next
        Return True
    End Function

    Public Overrides Function ToString() As String
        Select Case changedField
            ' One and Three share the messages for Zero and Two, although the constructor builds
            ' no range for them.
            Case AppEnums.SettingKey.Zero, AppEnums.SettingKey.One
                Return "Value/Formula of Column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Two, AppEnums.SettingKey.Three
                Return "Format of Column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Six
                Return "Transformflag of column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Seven
                Return "NullAsZero Font of column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Eight
                Return "Disabled flag of column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Nine
                Return "NullAsZero Disabled flag of column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Four
                Return "BadValue flag of column " & columnNumber & " changed."
            Case AppEnums.SettingKey.Five
                Return "NullAsZero BadValue flag of column " & columnNumber & " changed."
            Case Else
                Return "Column " & columnNumber & " changed."
        End Select
    End Function

End Class
End Namespace
