' Stand-in for Visual Basic PowerPacks' ShapeContainer and ShapeCollection
' (Microsoft.VisualBasic.PowerPacks), written from how the plot dialogs use them: the container is
' the control on a form or panel that holds shapes, paints them in order, and hands the mouse
' events over it to the topmost visible shape under the pointer.

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>The control that holds and paints PowerPacks shapes.</summary>
    Public Class ShapeContainer
        Inherits UserControl

        Private ReadOnly _shapes As ShapeCollection
        Private _hover As Shape
        Private _pressed As Shape

        Public Sub New()
            _shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return _shapes
            End Get
        End Property

        ''' <summary>The topmost visible, enabled shape at a point in this control's coordinates.</summary>
        Friend Function ShapeAt(pt As Point) As Shape
            For i As Integer = _shapes.Count - 1 To 0 Step -1
                Dim s As Shape = _shapes(i)
                If s.Visible AndAlso s.Enabled AndAlso s.HitTest(pt) Then Return s
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In _shapes
                If s.Visible Then s.DrawShape(e.Graphics)
            Next
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim s As Shape = If(_pressed, ShapeAt(e.Location))
            If s IsNot _hover Then
                If _hover IsNot Nothing Then _hover.RaiseMouseLeave(EventArgs.Empty)
                _hover = s
                If s IsNot Nothing Then s.RaiseMouseEnter(EventArgs.Empty)
                Cursor = If(s IsNot Nothing, s.Cursor, Cursors.Default)
            End If
            If s IsNot Nothing Then s.RaiseMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _hover IsNot Nothing Then _hover.RaiseMouseLeave(e)
            _hover = Nothing
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _pressed = ShapeAt(e.Location)
            If _pressed IsNot Nothing Then _pressed.RaiseMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim s As Shape = _pressed
            _pressed = Nothing
            If s Is Nothing Then Return
            s.RaiseMouseUp(e)
            If s.HitTest(e.Location) Then s.RaiseClick(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim s As Shape = ShapeAt(e.Location)
            If s IsNot Nothing Then s.RaiseDoubleClick(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each s As Shape In _shapes.ToArray()
                    s.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The shapes of one ShapeContainer, in painting order (last on top).</summary>
    Public Class ShapeCollection
        Implements IEnumerable

        Private ReadOnly _owner As ShapeContainer
        Private ReadOnly _items As New List(Of Shape)

        Friend Sub New(owner As ShapeContainer)
            _owner = owner
        End Sub

        Public ReadOnly Property Owner As ShapeContainer
            Get
                Return _owner
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Shape
            Get
                Return _items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Shape
            Get
                Return _items.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub Add(value As Shape)
            Insert(_items.Count, value)
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Friend Sub Insert(index As Integer, value As Shape)
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))
            If value.Parent IsNot Nothing Then value.Parent.Shapes.Remove(value)
            _items.Insert(Math.Min(index, _items.Count), value)
            value.SetParent(_owner)
            _owner.Invalidate()
        End Sub

        Public Sub Remove(value As Shape)
            If _items.Remove(value) Then
                value.SetParent(Nothing)
                _owner.Invalidate()
            End If
        End Sub

        Public Sub Clear()
            For Each s As Shape In _items.ToArray()
                Remove(s)
            Next
        End Sub

        Public Function Contains(value As Shape) As Boolean
            Return _items.Contains(value)
        End Function

        Public Function IndexOf(value As Shape) As Integer
            Return _items.IndexOf(value)
        End Function

        Public Function ToArray() As Shape()
            Return _items.ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
