Namespace RENLEVO1
    ''' <summary>A panel headed by its LabelText, underlined across the full width.</summary>
    Public Class PanelHeadingUnderlineTop
        Inherits PanelLabelTop

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim h As Integer = TextRenderer.MeasureText("Ag", Font).Height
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
