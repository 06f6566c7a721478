' Stand-in for the shapes of Visual Basic PowerPacks (Microsoft.VisualBasic.PowerPacks: Shape,
' SimpleShape, RectangleShape, LineShape, ShapeCollection), written from how the plot dialogs use
' them. A shape is not a control: it keeps its bounds, colours, border and visibility, is painted
' by the ShapeContainer that holds it, and raises the mouse events that container routes to it.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>Whether a simple shape's interior is painted with its BackColor.</summary>
    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    ''' <summary>A line or figure painted by a ShapeContainer.</summary>
    Public MustInherit Class Shape
        Inherits Component

        Private _parent As ShapeContainer
        Private _visible As Boolean = True
        Private _borderColor As Color = SystemColors.WindowText
        Private _borderStyle As DashStyle = DashStyle.Solid
        Private _borderWidth As Integer = 1

        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseMove As MouseEventHandler
        Public Event MouseEnter As EventHandler
        Public Event MouseLeave As EventHandler

        Protected Sub New()
        End Sub

        Protected Sub New(parent As ShapeContainer)
            Me.Parent = parent
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Enabled As Boolean = True
        Public Property Cursor As Cursor = Cursors.Default

        ''' <summary>The container that paints this shape; setting it moves the shape there.</summary>
        Public Property Parent As ShapeContainer
            Get
                Return _parent
            End Get
            Set(value As ShapeContainer)
                If value Is _parent Then Return
                If _parent IsNot Nothing Then _parent.Shapes.Remove(Me)
                If value IsNot Nothing Then value.Shapes.Add(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(value As DashStyle)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Public Sub Show()
            Visible = True
        End Sub

        Public Sub Hide()
            Visible = False
        End Sub

        Public Sub Invalidate()
            If _parent IsNot Nothing Then _parent.Invalidate()
        End Sub

        Public Sub Refresh()
            If _parent IsNot Nothing Then _parent.Refresh()
        End Sub

        ''' <summary>Moves the shape to the front of its container's painting order.</summary>
        Public Sub BringToFront()
            If _parent Is Nothing Then Return
            Dim owner As ShapeContainer = _parent
            owner.Shapes.Remove(Me)
            owner.Shapes.Add(Me)
        End Sub

        ''' <summary>Moves the shape to the back of its container's painting order.</summary>
        Public Sub SendToBack()
            If _parent Is Nothing Then Return
            Dim owner As ShapeContainer = _parent
            owner.Shapes.Remove(Me)
            owner.Shapes.Insert(0, Me)
        End Sub

        Friend Sub SetParent(value As ShapeContainer)
            _parent = value
        End Sub

        Protected Function CreateBorderPen() As Pen
            Return New Pen(_borderColor, _borderWidth) With {.DashStyle = _borderStyle}
        End Function

        ''' <summary>Paints the shape on its container's surface.</summary>
        Friend MustOverride Sub DrawShape(g As Graphics)

        ''' <summary>True when the point, in container coordinates, lies on the shape.</summary>
        Friend MustOverride Function HitTest(p As Point) As Boolean

        Friend Sub RaiseClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Friend Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub

        Friend Sub RaiseMouseDown(e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub

        Friend Sub RaiseMouseUp(e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
        End Sub

        Friend Sub RaiseMouseMove(e As MouseEventArgs)
            RaiseEvent MouseMove(Me, e)
        End Sub

        Friend Sub RaiseMouseEnter(e As EventArgs)
            RaiseEvent MouseEnter(Me, e)
        End Sub

        Friend Sub RaiseMouseLeave(e As EventArgs)
            RaiseEvent MouseLeave(Me, e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _parent IsNot Nothing Then _parent.Shapes.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A shape with a bounding rectangle and an interior colour.</summary>
    Public MustInherit Class SimpleShape
        Inherits Shape

        Private _bounds As New Rectangle(0, 0, 75, 23)
        Private _backColor As Color = SystemColors.Control
        Private _backStyle As BackStyle = BackStyle.Transparent

        Protected Sub New()
        End Sub

        Protected Sub New(parent As ShapeContainer)
            MyBase.New(parent)
        End Sub

        Protected Sub New(left As Integer, top As Integer, width As Integer, height As Integer)
            _bounds = New Rectangle(left, top, width, height)
        End Sub

        Public Property Bounds As Rectangle
            Get
                Return _bounds
            End Get
            Set(value As Rectangle)
                _bounds = value
                Invalidate()
            End Set
        End Property

        Public Property Location As Point
            Get
                Return _bounds.Location
            End Get
            Set(value As Point)
                Bounds = New Rectangle(value, _bounds.Size)
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _bounds.Size
            End Get
            Set(value As Size)
                Bounds = New Rectangle(_bounds.Location, value)
            End Set
        End Property

        Public Property Left As Integer
            Get
                Return _bounds.Left
            End Get
            Set(value As Integer)
                Location = New Point(value, _bounds.Top)
            End Set
        End Property

        Public Property Top As Integer
            Get
                Return _bounds.Top
            End Get
            Set(value As Integer)
                Location = New Point(_bounds.Left, value)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _bounds.Width
            End Get
            Set(value As Integer)
                Size = New Size(value, _bounds.Height)
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return _bounds.Height
            End Get
            Set(value As Integer)
                Size = New Size(_bounds.Width, value)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Invalidate()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _backStyle
            End Get
            Set(value As BackStyle)
                _backStyle = value
                Invalidate()
            End Set
        End Property

        Friend Overrides Function HitTest(p As Point) As Boolean
            Return _bounds.Contains(p)
        End Function
    End Class

    ''' <summary>A rectangle painted by a ShapeContainer.</summary>
    Public Class RectangleShape
        Inherits SimpleShape

        Public Sub New()
        End Sub

        Public Sub New(parent As ShapeContainer)
            MyBase.New(parent)
        End Sub

        Public Sub New(left As Integer, top As Integer, width As Integer, height As Integer)
            MyBase.New(left, top, width, height)
        End Sub

        Friend Overrides Sub DrawShape(g As Graphics)
            Dim r As Rectangle = Bounds
            If BackStyle = BackStyle.Opaque Then
                Using b As New SolidBrush(BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            ' The border is drawn inside the bounds, so Width and Height are the outer size.
            Using p As Pen = CreateBorderPen()
                g.DrawRectangle(p, r.X, r.Y, Math.Max(0, r.Width - 1), Math.Max(0, r.Height - 1))
            End Using
        End Sub
    End Class

    ''' <summary>A straight line from (X1, Y1) to (X2, Y2) painted by a ShapeContainer.</summary>
    Public Class LineShape
        Inherits Shape

        Private _start As Point
        Private _end As New Point(100, 0)

        Public Sub New()
        End Sub

        Public Sub New(parent As ShapeContainer)
            MyBase.New(parent)
        End Sub

        Public Sub New(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            _start = New Point(x1, y1)
            _end = New Point(x2, y2)
        End Sub

        Public Property StartPoint As Point
            Get
                Return _start
            End Get
            Set(value As Point)
                _start = value
                Invalidate()
            End Set
        End Property

        Public Property EndPoint As Point
            Get
                Return _end
            End Get
            Set(value As Point)
                _end = value
                Invalidate()
            End Set
        End Property

        Public Property X1 As Integer
            Get
                Return _start.X
            End Get
            Set(value As Integer)
                StartPoint = New Point(value, _start.Y)
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _start.Y
            End Get
            Set(value As Integer)
                StartPoint = New Point(_start.X, value)
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _end.X
            End Get
            Set(value As Integer)
                EndPoint = New Point(value, _end.Y)
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _end.Y
            End Get
            Set(value As Integer)
                EndPoint = New Point(_end.X, value)
            End Set
        End Property

        Friend Overrides Sub DrawShape(g As Graphics)
            Using p As Pen = CreateBorderPen()
                g.DrawLine(p, _start, _end)
            End Using
        End Sub

        ''' <summary>A point hits the line when it lies within a few pixels of the segment.</summary>
        Friend Overrides Function HitTest(p As Point) As Boolean
            Dim dx As Double = _end.X - _start.X, dy As Double = _end.Y - _start.Y
            Dim len2 As Double = dx * dx + dy * dy
            Dim t As Double = If(len2 = 0, 0, ((p.X - _start.X) * dx + (p.Y - _start.Y) * dy) / len2)
            t = Math.Max(0, Math.Min(1, t))
            Dim ex As Double = _start.X + t * dx - p.X, ey As Double = _start.Y + t * dy - p.Y
            Return Math.Sqrt(ex * ex + ey * ey) <= Math.Max(3, BorderWidth / 2 + 1)
        End Function
    End Class

End Namespace
