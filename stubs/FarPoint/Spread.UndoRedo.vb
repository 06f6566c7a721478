' Stand-in for FarPoint Spread's FarPoint.Win.Spread.UndoRedo namespace (the commercial grid control is not
' served by any registry). Written from this program's callers: the undo action base class the program's
' own actions derive from, the undo manager that records them, and the grid's own cut, paste and edit actions.


Namespace FarPoint.Win.Spread.UndoRedo

    ''' <summary>One undoable step. PerformUndoAction does (and redoes) it, Undo reverses it.</summary>
    Public MustInherit Class UndoAction
        Inherits FarPoint.Win.Spread.Action

        ''' <summary>Run from a key: through the grid's UndoManager, so it can be undone.</summary>
        Public Overrides Sub PerformAction(ByVal sender As Object)
            Dim view As SpreadView = TryCast(sender, SpreadView)
            If view IsNot Nothing AndAlso view.Owner IsNot Nothing Then
                view.Owner.UndoManager.PerformUndoAction(Me)
            Else
                PerformUndoAction(sender)
            End If
        End Sub

        Public Overridable Function PerformUndoAction(ByVal sender As Object) As Boolean
            Return False
        End Function

        Public Overridable Function Undo(ByVal sender As Object) As Boolean
            Return False
        End Function

        Protected Overridable Function SaveUndoState() As Boolean
            Return True
        End Function

        Public Overridable ReadOnly Property CanUndo As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>The sheet the sender stands for: a SpreadView, a grid or a sheet.</summary>
        Protected Shared Function SheetOf(ByVal sender As Object) As SheetView
            If TypeOf sender Is SpreadView Then Return DirectCast(sender, SpreadView).GetSheetView()
            If TypeOf sender Is FpSpread Then Return DirectCast(sender, FpSpread).ActiveSheet
            If TypeOf sender Is SheetView Then Return DirectCast(sender, SheetView)
            Return Nothing
        End Function
    End Class

    Public Class UndoRedoEventArgs
        Inherits EventArgs

        Public ReadOnly Property Action As UndoAction

        Public Sub New(ByVal action As UndoAction)
            Me.Action = action
        End Sub
    End Class

    Public Delegate Sub UndoRedoEventHandler(ByVal sender As Object, ByVal e As UndoRedoEventArgs)

    ''' <summary>
    ''' Records the actions run through PerformUndoAction. The most recent action is the last item of
    ''' UndoList; Undo moves it to the end of RedoList and Redo moves it back.
    ''' </summary>
    Public Class UndoManager
        Private ReadOnly _owner As FpSpread

        Public ReadOnly Property UndoList As New ArrayList()
        Public ReadOnly Property RedoList As New ArrayList()

        Public Event ActionComplete As UndoRedoEventHandler
        Public Event UndoComplete As UndoRedoEventHandler
        Public Event RedoComplete As UndoRedoEventHandler

        Public Sub New(ByVal owner As FpSpread)
            _owner = owner
        End Sub

        Private Function Sender() As Object
            If _owner Is Nothing Then Return Nothing
            Return New SpreadView(_owner)
        End Function

        Public ReadOnly Property CanUndo As Boolean
            Get
                Return UndoList.Count > 0
            End Get
        End Property

        Public ReadOnly Property CanRedo As Boolean
            Get
                Return RedoList.Count > 0
            End Get
        End Property

        ''' <summary>Runs the action; when it reports success it is recorded and the redo list is cleared.</summary>
        Public Function PerformUndoAction(ByVal action As UndoAction) As Boolean
            If action Is Nothing Then Return False
            Dim done As Boolean = action.PerformUndoAction(Sender())
            If done Then
                If _owner Is Nothing OrElse _owner.AllowUndo Then
                    UndoList.Add(action)
                    RedoList.Clear()
                End If
                RaiseEvent ActionComplete(Me, New UndoRedoEventArgs(action))
            End If
            Return done
        End Function

        Public Function Undo() As Boolean
            If UndoList.Count = 0 Then Return False
            Dim action As UndoAction = CType(UndoList(UndoList.Count - 1), UndoAction)
            UndoList.RemoveAt(UndoList.Count - 1)
            Dim done As Boolean = action.Undo(Sender())
            RedoList.Add(action)
            RaiseEvent UndoComplete(Me, New UndoRedoEventArgs(action))
            Return done
        End Function

        Public Function Redo() As Boolean
            If RedoList.Count = 0 Then Return False
            Dim action As UndoAction = CType(RedoList(RedoList.Count - 1), UndoAction)
            RedoList.RemoveAt(RedoList.Count - 1)
            Dim done As Boolean = action.PerformUndoAction(Sender())
            UndoList.Add(action)
            RaiseEvent RedoComplete(Me, New UndoRedoEventArgs(action))
            Return done
        End Function

        Public Sub Clear()
            UndoList.Clear()
            RedoList.Clear()
        End Sub
    End Class

    ''' <summary>Sets one cell's value; Undo puts the old value back.</summary>
    Public Class CellEditUndoAction
        Inherits UndoAction

        Protected sheetView As SheetView
        Protected row As Integer
        Protected column As Integer
        Protected newValue As Object
        Protected oldValue As Object

        Public Sub New(ByVal sheetView As SheetView, ByVal row As Integer, ByVal column As Integer, ByVal newValue As Object, ByVal isFormula As Boolean)
            Me.sheetView = sheetView
            Me.row = row
            Me.column = column
            Me.newValue = newValue
            If sheetView IsNot Nothing Then Me.oldValue = sheetView.GetValue(row, column)
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            If sheetView Is Nothing Then Return False
            sheetView.SetValue(row, column, newValue)
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            If sheetView Is Nothing Then Return False
            sheetView.SetValue(row, column, oldValue)
            Return True
        End Function
    End Class

    ''' <summary>Copies the selected cells to the clipboard and clears them; Undo restores them.</summary>
    Public Class ClipboardCutUndoAction
        Inherits UndoAction

        Private _sheet As SheetView
        Private _range As CellRange
        Private _saved As CellInfoRange

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            _sheet = SheetOf(sender)
            If _sheet Is Nothing Then Return False
            _range = _sheet.SelectedOrActiveRange()
            _saved = CellInfoRange.FromCellRange(_sheet, _range, Nothing, Nothing)
            _sheet.ClipboardCopy(_range)
            _sheet.ClearRange(_range.Row, _range.Column, _range.RowCount, _range.ColumnCount, True)
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            If _sheet Is Nothing OrElse _saved Is Nothing Then Return False
            _saved.PasteTo(_sheet, _range.Row, _range.Column)
            Return True
        End Function
    End Class

    ''' <summary>Pastes the clipboard's text at the active cell; Undo restores what was overwritten.</summary>
    Public Class ClipboardPasteUndoAction
        Inherits UndoAction

        Private _sheet As SheetView
        Private _saved As CellInfoRange
        Private _row As Integer
        Private _column As Integer

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            _sheet = SheetOf(sender)
            If _sheet Is Nothing Then Return False
            Dim text As String = Nothing
            Try
                If Clipboard.ContainsText() Then text = Clipboard.GetText()
            Catch ex As Exception
                Return False
            End Try
            If text Is Nothing Then Return False
            Dim block As String()() = SheetView.SplitClip(text)
            Dim cols As Integer = 0
            For Each line As String() In block
                cols = Math.Max(cols, line.Length)
            Next
            _row = Math.Max(0, _sheet.ActiveRowIndex)
            _column = Math.Max(0, _sheet.ActiveColumnIndex)
            _saved = CellInfoRange.FromCellRange(_sheet, New CellRange(_row, _column, block.Length, cols), Nothing, Nothing)
            _sheet.SetClip(_row, _column, block.Length, cols, text)
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            If _sheet Is Nothing OrElse _saved Is Nothing Then Return False
            _saved.PasteTo(_sheet, _row, _column)
            Return True
        End Function
    End Class

    ''' <summary>Changes the grid's zoom factor; Undo sets the old one back.</summary>
    Public Class ZoomUndoAction
        Inherits UndoAction

        Private ReadOnly _newZoom As Single
        Private _oldZoom As Single

        Public Sub New(ByVal zoomFactor As Single)
            _newZoom = zoomFactor
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Dim sheet As SheetView = SheetOf(sender)
            If sheet Is Nothing Then Return False
            _oldZoom = sheet.ZoomFactor
            sheet.ZoomFactor = _newZoom
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Dim sheet As SheetView = SheetOf(sender)
            If sheet Is Nothing Then Return False
            sheet.ZoomFactor = _oldZoom
            Return True
        End Function
    End Class

    ''' <summary>Changes one column's width; Undo sets the old width back.</summary>
    Public Class ColumnResizeUndoAction
        Inherits UndoAction

        Private ReadOnly _column As Integer
        Private ReadOnly _newWidth As Single
        Private _oldWidth As Single

        Public Sub New(ByVal column As Integer, ByVal width As Single)
            _column = column
            _newWidth = width
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Dim sheet As SheetView = SheetOf(sender)
            If sheet Is Nothing Then Return False
            _oldWidth = sheet.GetColumnWidth(_column)
            sheet.SetColumnWidth(_column, CInt(_newWidth))
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Dim sheet As SheetView = SheetOf(sender)
            If sheet Is Nothing Then Return False
            sheet.SetColumnWidth(_column, CInt(_oldWidth))
            Return True
        End Function
    End Class

End Namespace
