Namespace RENLEVO1
    ''' <summary>A panel with its LabelText written across the top.</summary>
    Public Class PanelLabelTop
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
            TextRenderer.DrawText(e.Graphics, _labelText, Font, New Point(2, 1), Color.FromArgb(38, 89, 158))
        End Sub
    End Class
End Namespace
