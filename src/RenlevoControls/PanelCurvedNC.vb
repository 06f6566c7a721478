Namespace RenlevoControls
    ''' <summary>Which corners of a PanelCurvedNC are rounded; Oval rounds the ends fully.</summary>
    Public Enum CornerCurveMode
        Round
        Oval
        Top
        Bottom
        BottomLeft
        BottomRight
    End Enum

    ''' <summary>The direction of a PanelCurvedNC's fill from BackColor to BackColor2.</summary>
    Public Enum LinearGradientMode
        Horizontal
        Vertical
    End Enum
End Namespace

Namespace RENLEVO1
    ''' <summary>
    ''' A panel drawn as a rounded rectangle, filled from BackColor to BackColor2 and outlined in
    ''' BorderColor; Curvature is the corner radius and CurveMode picks the rounded corners.
    ''' </summary>
    Public Class PanelCurvedNC
        Inherits Panel

        Private _backColor2 As Color = Color.Empty
        Private _borderColor As Color = Color.Silver
        Private _curvature As Integer = 5
        Private _curveMode As RenlevoControls.CornerCurveMode = RenlevoControls.CornerCurveMode.Round
        Private _gradientMode As RenlevoControls.LinearGradientMode = RenlevoControls.LinearGradientMode.Vertical

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property BackColor2 As Color
            Get
                Return _backColor2
            End Get
            Set(ByVal value As Color)
                _backColor2 = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property Curvature As Integer
            Get
                Return _curvature
            End Get
            Set(ByVal value As Integer)
                _curvature = Math.Max(0, value)
                Invalidate()
            End Set
        End Property

        Public Property CurveMode As RenlevoControls.CornerCurveMode
            Get
                Return _curveMode
            End Get
            Set(ByVal value As RenlevoControls.CornerCurveMode)
                _curveMode = value
                Invalidate()
            End Set
        End Property

        Public Property GradientMode As RenlevoControls.LinearGradientMode
            Get
                Return _gradientMode
            End Get
            Set(ByVal value As RenlevoControls.LinearGradientMode)
                _gradientMode = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            e.Graphics.Clear(If(Parent Is Nothing OrElse Parent.BackColor = Color.Transparent, SystemColors.Control, Parent.BackColor))
            If Width < 2 OrElse Height < 2 Then Return
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using path As Drawing2D.GraphicsPath = CurvedPath(r)
                Dim color2 As Color = If(_backColor2.IsEmpty OrElse _backColor2 = Color.Transparent, BackColor, _backColor2)
                Dim mode As Drawing2D.LinearGradientMode = If(_gradientMode = RenlevoControls.LinearGradientMode.Vertical, Drawing2D.LinearGradientMode.Vertical, Drawing2D.LinearGradientMode.Horizontal)
                Using b As New Drawing2D.LinearGradientBrush(r, BackColor, color2, mode)
                    e.Graphics.FillPath(b, path)
                End Using
                Using p As New Pen(_borderColor)
                    e.Graphics.DrawPath(p, path)
                End Using
            End Using
        End Sub

        Private Function CurvedPath(ByVal r As Rectangle) As Drawing2D.GraphicsPath
            Dim m As RenlevoControls.CornerCurveMode = _curveMode
            Dim d As Integer = 2 * If(m = RenlevoControls.CornerCurveMode.Oval, Math.Min(r.Width, r.Height) \ 2, _curvature)
            d = Math.Max(1, Math.Min(d, Math.Min(r.Width, r.Height)))
            Dim all As Boolean = m = RenlevoControls.CornerCurveMode.Round OrElse m = RenlevoControls.CornerCurveMode.Oval
            Dim topL As Boolean = all OrElse m = RenlevoControls.CornerCurveMode.Top
            Dim topR As Boolean = topL
            Dim botL As Boolean = all OrElse m = RenlevoControls.CornerCurveMode.Bottom OrElse m = RenlevoControls.CornerCurveMode.BottomLeft
            Dim botR As Boolean = all OrElse m = RenlevoControls.CornerCurveMode.Bottom OrElse m = RenlevoControls.CornerCurveMode.BottomRight
            Dim path As New Drawing2D.GraphicsPath
            If topL Then path.AddArc(r.Left, r.Top, d, d, 180, 90) Else path.AddLine(r.Left, r.Top, r.Left, r.Top)
            If topR Then path.AddArc(r.Right - d, r.Top, d, d, 270, 90) Else path.AddLine(r.Right, r.Top, r.Right, r.Top)
            If botR Then path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90) Else path.AddLine(r.Right, r.Bottom, r.Right, r.Bottom)
            If botL Then path.AddArc(r.Left, r.Bottom - d, d, d, 90, 90) Else path.AddLine(r.Left, r.Bottom, r.Left, r.Bottom)
            path.CloseFigure()
            Return path
        End Function
    End Class
End Namespace
