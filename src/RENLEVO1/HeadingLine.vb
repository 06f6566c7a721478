Namespace RENLEVO1
    ''' <summary>A heading drawn as its text followed by a line to the right edge.</summary>
    Public Class HeadingLine
        Inherits Control

        Private _labelText As String = ""
        Private _labelColor As Color = Color.FromArgb(38, 89, 158)
        Private _labelFont As Font
        Private _lineColor As Color = Color.FromArgb(166, 190, 222)
        Private _lineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property LabelText As String
            Get
                Return _labelText
            End Get
            Set(ByVal value As String)
                _labelText = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property LabelColor As Color
            Get
                Return _labelColor
            End Get
            Set(ByVal value As Color)
                _labelColor = value
                Invalidate()
            End Set
        End Property

        Public Property LabelFont As Font
            Get
                Return If(_labelFont, Font)
            End Get
            Set(ByVal value As Font)
                _labelFont = value
                Invalidate()
            End Set
        End Property

        Public Property LineColor As Color
            Get
                Return _lineColor
            End Get
            Set(ByVal value As Color)
                _lineColor = value
                Invalidate()
            End Set
        End Property

        Public Property LineStyle As Drawing2D.DashStyle
            Get
                Return _lineStyle
            End Get
            Set(ByVal value As Drawing2D.DashStyle)
                _lineStyle = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim textSize As Size = TextRenderer.MeasureText(_labelText, LabelFont)
            TextRenderer.DrawText(e.Graphics, _labelText, LabelFont, New Point(0, (Height - textSize.Height) \ 2), _labelColor)
            Dim x As Integer = If(_labelText.Length > 0, textSize.Width + 2, 0)
            Using p As New Pen(_lineColor) With {.DashStyle = _lineStyle}
                e.Graphics.DrawLine(p, x, Height \ 2, Width, Height \ 2)
            End Using
        End Sub
    End Class
End Namespace
