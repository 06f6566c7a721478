' Records and replays a column width change on a spread sheet as an undoable action. On its first
' run PerformUndoAction picks the sheet from the active form's target. SaveUndoState then captures
' the current width and the ProcDataHelpers.GetColumnWidth width of each column in the resized
' column, or in every selected range when the selection contains that column, and rejects the
' action when no width differs. Perform applies the computed widths, Undo restores the captured
' ones, and UpdateSizes copies each width to the companion views so they stay aligned. Once
' StateCaptured is set, later performs reuse the stored sheet and block.
Namespace Reporting
Friend NotInheritable Class ColumnWidthChangeUndoAction
    Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

    ''' <summary>
    ''' Set after the first successful perform; from then on the sheet and stored widths are reused
    ''' instead of re-read, so a redo replays the same values.
    ''' </summary>
    Friend StateCaptured As Boolean

    Friend ColumnIndex As Integer
    Friend Sheet As FarPoint.Win.Spread.SheetView

    ''' <summary>
    ''' Per range, StartRow holds the first column and StartColumn the last; Rows keeps the width
    ''' read from the sheet and Columns the width to apply, both indexed from 0 across that span,
    ''' while Ranges itself is used from index 1.
    ''' </summary>
    Private myWidthAction As Values.CellLocation

    ''' <summary>
    ''' The single argument is stored as the column index that SaveUndoState checks against the
    ''' selection.
    ''' </summary>
    Sub New(ByRef newColumnWidth As Integer)
        ColumnIndex = newColumnWidth
    End Sub

    Public Overloads Overrides Function PerformUndoAction(ByVal sender As [Object]) As Boolean
        'We need to save the undo state once  in order
        'to perform the undo action
        If Not StateCaptured Then
            ' Only the Normal and Pressed targets map to a sheet; any other target fails the
            ' action before anything is captured.
            If AppHost.ActiveDataFactory.GetActiveForm().CurrentTarget = AppEnums.ActiveTarget.Normal Then
                Sheet = AppHost.ActiveDataFactory.GetActiveForm().DataView
            ElseIf AppHost.ActiveDataFactory.GetActiveForm().CurrentTarget = AppEnums.ActiveTarget.Pressed Then
                Sheet = AppHost.ActiveDataFactory.GetActiveForm().OutputSpread.ActiveSheet
            Else
                Return False
            End If
        End If

        If SaveUndoState() Then
            'Update our data
            For i = 1 To myWidthAction.Count
                Dim sm As Integer = 0
                ' sm walks the width arrays in step with j, so a range over columns 3 to 5 applies
                ' Columns(0), Columns(1) and Columns(2) to columns 3, 4 and 5.
                For j = myWidthAction.Ranges(i).StartRow To myWidthAction.Ranges(i).StartColumn
                    Sheet.SetColumnWidth(j, myWidthAction.Ranges(i).Columns(sm))
                    UpdateSizes(j, myWidthAction.Ranges(i).Columns(sm))
                    sm += 1
                Next
            Next
            StateCaptured = True
            Return True
        End If

        Return False
    End Function

    'Saves the state of our memento that we use to store undo information
    Protected Overloads Overrides Function SaveUndoState() As Boolean
        Dim sm As Integer
        Dim widthChanged As Boolean
        Dim cr As FarPoint.Win.Spread.Model.CellRange
        Dim inSelection As Boolean

        If Not StateCaptured Then
            ' This first pass only checks whether any selected range, as widened by
            ' NormalizeRange, contains the resized column.
            myWidthAction.Count = Sheet.SelectionCount
            For i = 1 To myWidthAction.Count
                cr = FormatParser.GetSelectionOrActiveCell(Sheet, i - 1)
                FormatParser.NormalizeRange(Sheet, cr, False)
                If cr.IntersectColumn(ColumnIndex) Then
                    inSelection = True
                End If
            Next

            If inSelection Then
                ' Sized Count + 1 so ranges can be addressed 1 to Count, with range k read from
                ' selection index k - 1.
                myWidthAction.Ranges = New Values.PositionBlock(myWidthAction.Count) {}
                For k = 1 To myWidthAction.Count
                    cr = FormatParser.GetSelectionOrActiveCell(Sheet, k - 1)
                    FormatParser.NormalizeRange(Sheet, cr, False)
                    ' A selection over columns 3 to 5 gives Column 3 and ColumnCount 3, so
                    ' StartRow 3, StartColumn 5 and two arrays of 3 entries.
                    myWidthAction.Ranges(k).StartRow = cr.Column
                    myWidthAction.Ranges(k).StartColumn = cr.Column + cr.ColumnCount - 1
                    myWidthAction.Ranges(k).Rows = New Integer(cr.ColumnCount - 1) {}
                    myWidthAction.Ranges(k).Columns = New Integer(cr.ColumnCount - 1) {}
                    sm = 0
                    If cr IsNot Nothing Then
                        If cr.IsValidRange(Sheet, False) Then
                            For n = myWidthAction.Ranges(k).StartRow To myWidthAction.Ranges(k).StartColumn
                                myWidthAction.Ranges(k).Rows(sm) = CInt(Sheet.Columns(n).Width)
                                myWidthAction.Ranges(k).Columns(sm) = ProcDataHelpers.GetColumnWidth(Sheet, n + 1, False, True, 0)
                                ' A single column whose read and computed widths differ is enough
                                ' to make the whole action worth recording.
                                If myWidthAction.Ranges(k).Rows(sm) <> myWidthAction.Ranges(k).Columns(sm) Then
                                    widthChanged = True
                                End If
                                sm += 1
                            Next
                        End If
                    End If
                Next
            Else
                ' When the resized column lies outside every selected range, only that one column
                ' is captured.
                myWidthAction.Count = 1
                myWidthAction.Ranges = New Values.PositionBlock(myWidthAction.Count) {}
                myWidthAction.Ranges(1).StartRow = ColumnIndex
                myWidthAction.Ranges(1).StartColumn = ColumnIndex
                myWidthAction.Ranges(1).Rows = New Integer(0) {}
                myWidthAction.Ranges(1).Columns = New Integer(0) {}
                myWidthAction.Ranges(1).Rows(0) = CInt(Sheet.Columns(ColumnIndex).Width)
                myWidthAction.Ranges(1).Columns(0) = ProcDataHelpers.GetColumnWidth(Sheet, ColumnIndex + 1, False, True, 0)
                If myWidthAction.Ranges(1).Rows(0) <> myWidthAction.Ranges(1).Columns(0) Then
                    widthChanged = True
                End If
            End If

            ' Returning False here makes PerformUndoAction report failure, so a resize that
            ' changes nothing is not recorded.
            If Not widthChanged Then
                Return False
            End If
        End If

        Return True
    End Function


    ''' <summary>
    ''' Restores the Rows widths read before the change, over the same column spans
    ''' PerformUndoAction used.
    ''' </summary>
    Public Overloads Overrides Function Undo(ByVal sender As [Object]) As Boolean
        'Restore our undo data
        For i = 1 To myWidthAction.Count
            Dim sm As Integer = 0
            For j = myWidthAction.Ranges(i).StartRow To myWidthAction.Ranges(i).StartColumn
                Sheet.SetColumnWidth(j, myWidthAction.Ranges(i).Rows(sm))
                UpdateSizes(j, myWidthAction.Ranges(i).Rows(sm))
                sm += 1
            Next
        Next

        Return True
    End Function

    Public Overloads Overrides Function ToString() As String

        Return StringTable.ReadString(1453501)

    End Function

    ''' <summary>
    ''' Mirrors a width between DataView and Var_View, whichever one is not Sheet, and onto
    ''' DescStatView while it is shown, so the views keep matching columns.
    ''' </summary>
    Private Sub UpdateSizes(ByVal colPos As Integer, ByVal colSize As Integer)
        If Sheet Is AppHost.ActiveDataFactory.GetActiveForm().DataView Then
            AppHost.ActiveDataFactory.GetActiveForm().Var_View.SetColumnWidth(colPos, colSize)
        ElseIf Sheet Is AppHost.ActiveDataFactory.GetActiveForm().Var_View Then
            AppHost.ActiveDataFactory.GetActiveForm().DataView.SetColumnWidth(colPos, colSize)
        End If

        If AppHost.ActiveDataFactory.GetActiveForm().DescStatShowingFlag Then
            AppHost.ActiveDataFactory.GetActiveForm().DescStatView.SetColumnWidth(colPos, colSize)
        End If
    End Sub

    ''' <summary>
    ''' Brings the first captured column into view: picks a display mode by which view Sheet is (0
    ''' if none match), shows variable info and the enabled sheet level first for the active spread,
    ''' selects row 0 of that column and switches the form to the chosen mode.
    ''' </summary>
    Private Sub doStuff()

        Dim theOne As AppEnums.DataProcessor = 0

        If Sheet Is AppHost.ActiveDataFactory.GetActiveForm().ActiveSpread Then

            If Not AppHost.ActiveDataFactory.GetActiveForm().VarInfoShowingFlag Then
                AppHost.ActiveDataFactory.GetActiveForm().ShowVariableInfo()
            End If

            If AppHost.ActiveDataFactory.GetActiveForm().CurrentSheetLevel = AppEnums.DataStore.Disabled Then
                AppHost.ActiveDataFactory.GetActiveForm().ShowSheetLevel_FromStacks(AppEnums.DataStore.Enabled)
            End If

            theOne = AppEnums.DataProcessor.Write

        ElseIf Sheet Is AppHost.ActiveDataFactory.GetActiveForm().Var_View Then
            theOne = AppEnums.DataProcessor.Transform2
        ElseIf Sheet Is AppHost.ActiveDataFactory.GetActiveForm().DataView Then
            theOne = AppEnums.DataProcessor.Read
        End If

        Sheet.SetActiveCell(0, myWidthAction.Ranges(1).StartRow)
        Sheet.Models.Selection.ClearSelection()
        Sheet.Models.Selection.SetSelection(0, myWidthAction.Ranges(1).StartRow, 1, 1)

        AppHost.ActiveDataFactory.GetActiveForm().ShowSheetLevel_FromStacks(theOne)

    End Sub


End Class
End Namespace
