Namespace RENLEVO1
    ''' <summary>A heading: its Label at the top, underlined by a line across the full width.</summary>
    Public Class HeadingUnderline
        Inherits Panel

        Public ReadOnly Label As New System.Windows.Forms.Label With {.AutoSize = True, .ForeColor = Color.FromArgb(38, 89, 158)}
        Private _lineColor As Color = Color.FromArgb(166, 190, 222)

        Public Sub New()
            Controls.Add(Label)
        End Sub

        Public Property LabelText As String
            Get
                Return Label.Text
            End Get
            Set(ByVal value As String)
                Label.Text = value
            End Set
        End Property

        Public Property LabelColor As Color
            Get
                Return Label.ForeColor
            End Get
            Set(ByVal value As Color)
                Label.ForeColor = value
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

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim y As Integer = Math.Min(Height - 1, Label.Bottom + 1)
            Using p As New Pen(_lineColor)
                e.Graphics.DrawLine(p, 0, y, Width, y)
            End Using
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub
    End Class
End Namespace
