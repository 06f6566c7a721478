' Stand-in for Visual Basic PowerPacks' ShapeContainer and ShapeCollection
' (Microsoft.VisualBasic.PowerPacks), written from how the plot dialogs use them: the container is
' the control on a form or panel that holds shapes and paints the visible ones in order, the last
' added on top.

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>The control that holds and paints PowerPacks shapes.</summary>
    Public Class ShapeContainer
        Inherits UserControl

        Private ReadOnly _shapes As ShapeCollection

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

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In _shapes.ToArray()
                If s.Visible Then s.DrawShape(e.Graphics)
            Next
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

        ''' <summary>Adds a shape on top, taking it from the container that held it before.</summary>
        Public Sub Add(value As Shape)
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))
            If value.Parent IsNot Nothing Then value.Parent.Shapes.Remove(value)
            _items.Add(value)
            value.SetParent(_owner)
            _owner.Invalidate()
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Public Sub Remove(value As Shape)
            If _items.Remove(value) Then
                value.SetParent(Nothing)
                _owner.Invalidate()
            End If
        End Sub

        Friend Function ToArray() As Shape()
            Return _items.ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
