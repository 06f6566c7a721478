Namespace RENLEVO1
    ''' <summary>A panel with a blue band along its top edge.</summary>
    Public Class PanelBlueTop
        Inherits Panel

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using b As New SolidBrush(Color.FromArgb(38, 89, 158))
                e.Graphics.FillRectangle(b, 0, 0, Width, 3)
            End Using
        End Sub
    End Class
End Namespace
