' Stand-in for the shapes of Visual Basic PowerPacks (Microsoft.VisualBasic.PowerPacks: Shape,
' SimpleShape, RectangleShape, LineShape), written from how the plot dialogs use them. A shape is
' not a control: it keeps its bounds, colours, border and visibility, and is painted by the
' ShapeContainer that holds it. No code of the program handles a shape's events, so none are raised.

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

        Protected Sub New()
        End Sub

        Protected Sub New(parent As ShapeContainer)
            Me.Parent = parent
        End Sub

        Public Property Name As String = ""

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
                Repaint()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Repaint()
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(value As DashStyle)
                _borderStyle = value
                Repaint()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = Math.Max(1, value)
                Repaint()
            End Set
        End Property

        ''' <summary>Has the container paint again after a change.</summary>
        Protected Sub Repaint()
            If _parent IsNot Nothing Then _parent.Invalidate()
        End Sub

        Friend Sub SetParent(value As ShapeContainer)
            _parent = value
        End Sub

        Protected Function CreateBorderPen() As Pen
            Return New Pen(_borderColor, _borderWidth) With {.DashStyle = _borderStyle}
        End Function

        ''' <summary>Paints the shape on its container's surface.</summary>
        Friend MustOverride Sub DrawShape(g As Graphics)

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

        Public Property Location As Point
            Get
                Return _bounds.Location
            End Get
            Set(value As Point)
                _bounds.Location = value
                Repaint()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _bounds.Size
            End Get
            Set(value As Size)
                _bounds.Size = value
                Repaint()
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
                Repaint()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _backStyle
            End Get
            Set(value As BackStyle)
                _backStyle = value
                Repaint()
            End Set
        End Property

        Friend ReadOnly Property Bounds As Rectangle
            Get
                Return _bounds
            End Get
        End Property
    End Class

    ''' <summary>A rectangle painted by a ShapeContainer.</summary>
    Public Class RectangleShape
        Inherits SimpleShape

        Public Sub New()
        End Sub

        Public Sub New(parent As ShapeContainer)
            MyBase.New(parent)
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

        Public Property X1 As Integer
            Get
                Return _start.X
            End Get
            Set(value As Integer)
                _start.X = value
                Repaint()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _start.Y
            End Get
            Set(value As Integer)
                _start.Y = value
                Repaint()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _end.X
            End Get
            Set(value As Integer)
                _end.X = value
                Repaint()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _end.Y
            End Get
            Set(value As Integer)
                _end.Y = value
                Repaint()
            End Set
        End Property

        Friend Overrides Sub DrawShape(g As Graphics)
            Using p As Pen = CreateBorderPen()
                g.DrawLine(p, _start, _end)
            End Using
        End Sub
    End Class

End Namespace
