Namespace RENLEVO1
    ''' <summary>A panel headed by its LabelText, underlined across the full width.</summary>
    Public Class PanelHeadingUnderlineTop
        Inherits Panel

        Private _labelText As String = ""

        Public Property LabelText As String
            Get
                Return _labelText
            End Get
            Set(ByVal value As String)
                _labelText = If(value, "")
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim h As Integer = TextRenderer.MeasureText("Ag", Font).Height
            TextRenderer.DrawText(e.Graphics, _labelText, Font, New Point(2, 1), Color.FromArgb(38, 89, 158))
            Using p As New Pen(Color.FromArgb(166, 190, 222))
                e.Graphics.DrawLine(p, 0, h + 2, Width, h + 2)
            End Using
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub
    End Class
End Namespace
