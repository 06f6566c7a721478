' Undoable width change for a set of column ranges, built from a supplied CellLocation whose Index
' is the new width and whose Rows hold each column's previous width. The constructor copies the
' new width to the companion views, perform sets every column to Index, and Undo restores each old
' width. Both perform and Undo keep DataView, Var_View and DescStatView aligned through
' UpdateSizes. From the second perform onward, and on every Undo, doStuff first brings the
' affected column into view.
Namespace Reporting
Friend NotInheritable Class ColumnWidthSnapshot
    Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

    ''' <summary>
    ''' Lets the first perform skip doStuff; every later perform navigates to the column before
    ''' reapplying the width.
    ''' </summary>
    Private performedOnce As Boolean

    Private spreadView As FarPoint.Win.Spread.SheetView

    Private myWidthAction As Values.CellLocation

    ''' <summary>
    ''' Only the companion views are resized here; spreadView itself gets the new width when the
    ''' action is performed.
    ''' </summary>
    Sub New(ByVal spreadView As FarPoint.Win.Spread.SheetView, ByVal myWidthAction As Values.CellLocation)
        Me.spreadView = spreadView
        Me.myWidthAction = myWidthAction

        For i = 1 To myWidthAction.Count
            For j = myWidthAction.Ranges(i).StartRow To myWidthAction.Ranges(i).StartColumn
                UpdateSizes(j, myWidthAction.Index)
            Next
        Next

    End Sub

    Public Overloads Overrides Function PerformUndoAction(ByVal sender As [Object]) As Boolean
        If performedOnce Then
            doStuff()
        End If
        performedOnce = True

        For i = 1 To myWidthAction.Count
            For j = myWidthAction.Ranges(i).StartRow To myWidthAction.Ranges(i).StartColumn
                spreadView.SetColumnWidth(j, myWidthAction.Index)
                UpdateSizes(j, myWidthAction.Index)
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' Nothing to capture because the previous widths arrive with the CellLocation, so this always
    ''' succeeds.
    ''' </summary>
    Protected Overloads Overrides Function SaveUndoState() As Boolean

        Return True
    End Function


    Public Overloads Overrides Function Undo(ByVal sender As [Object]) As Boolean

        doStuff()

        For i = 1 To myWidthAction.Count
            Dim sm As Integer = 0
            ' sm indexes Rows from 0 across each span, so columns 3 to 5 read Rows(0) to Rows(2).
            For j = myWidthAction.Ranges(i).StartRow To myWidthAction.Ranges(i).StartColumn
                spreadView.SetColumnWidth(j, myWidthAction.Ranges(i).Rows(sm))
                UpdateSizes(j, myWidthAction.Ranges(i).Rows(sm))
                sm += 1
            Next
        Next

        Return True
    End Function

    Public Overloads Overrides Function ToString() As String

        Return StringTable.ReadString(1453468)

    End Function

    ''' <summary>
    ''' Each recognised source view pushes the width to the other two, with DescStatView updated
    ''' only while it is shown.
    ''' </summary>
    Private Sub UpdateSizes(ByVal colPos As Integer, ByVal colSize As Integer)
        If spreadView Is AppHost.ActiveDataFactory.GetActiveForm().DataView Then
            AppHost.ActiveDataFactory.GetActiveForm().Var_View.SetColumnWidth(colPos, colSize)
            If AppHost.ActiveDataFactory.GetActiveForm().DescStatShowingFlag Then AppHost.ActiveDataFactory.GetActiveForm().DescStatView.SetColumnWidth(colPos, colSize)
        ElseIf spreadView Is AppHost.ActiveDataFactory.GetActiveForm().Var_View Then
            AppHost.ActiveDataFactory.GetActiveForm().DataView.SetColumnWidth(colPos, colSize)
            If AppHost.ActiveDataFactory.GetActiveForm().DescStatShowingFlag Then AppHost.ActiveDataFactory.GetActiveForm().DescStatView.SetColumnWidth(colPos, colSize)
        ElseIf spreadView Is AppHost.ActiveDataFactory.GetActiveForm().DescStatView Then
            AppHost.ActiveDataFactory.GetActiveForm().Var_View.SetColumnWidth(colPos, colSize)
            AppHost.ActiveDataFactory.GetActiveForm().DataView.SetColumnWidth(colPos, colSize)
        End If
    End Sub

    ''' <summary>
    ''' Same navigation as in the edit action, except that DescStatView is handled like DataView.
    ''' </summary>
    Private Sub doStuff()
        Dim theOne As AppEnums.DataProcessor = 0

        If spreadView Is AppHost.ActiveDataFactory.GetActiveForm().ActiveSpread Then

            If Not AppHost.ActiveDataFactory.GetActiveForm().VarInfoShowingFlag Then
                AppHost.ActiveDataFactory.GetActiveForm().ShowVariableInfo()
            End If

            If AppHost.ActiveDataFactory.GetActiveForm().CurrentSheetLevel = AppEnums.DataStore.Disabled Then
                AppHost.ActiveDataFactory.GetActiveForm().ShowSheetLevel_FromStacks(AppEnums.DataStore.Enabled)
            End If

            theOne = AppEnums.DataProcessor.Write

        ElseIf spreadView Is AppHost.ActiveDataFactory.GetActiveForm().Var_View Then
            theOne = AppEnums.DataProcessor.Transform2
        ElseIf spreadView Is AppHost.ActiveDataFactory.GetActiveForm().DataView Or spreadView Is AppHost.ActiveDataFactory.GetActiveForm().DescStatView Then
            theOne = AppEnums.DataProcessor.Read
        End If

        ' Row 0 of the first range's first column becomes the active cell and the only selected
        ' cell.
        spreadView.SetActiveCell(0, myWidthAction.Ranges(1).StartRow)
        spreadView.Models.Selection.ClearSelection()
        spreadView.Models.Selection.SetSelection(0, myWidthAction.Ranges(1).StartRow, 1, 1)

        AppHost.ActiveDataFactory.GetActiveForm().ShowSheetLevel_FromStacks(theOne)
    End Sub

End Class
End Namespace
