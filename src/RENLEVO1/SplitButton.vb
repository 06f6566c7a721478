Namespace RENLEVO1
    ''' <summary>
    ''' A button with a drop-down part: a click on the button raises Click, a click on the arrow at
    ''' its right edge (or Alt+Down) drops down the picker window of DropDownButton.
    ''' </summary>
    Public Class SplitButton
        Inherits RenlevoControls.DropDownButton

        Private Const ArrowWidth As Integer = 16
        Private _arrowPressed As Boolean

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _arrowPressed = e.X >= Width - ArrowWidth
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If _arrowPressed Then
                _arrowPressed = False
                ShowWindow()
            Else
                RaiseClick(e)
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Alt AndAlso e.KeyCode = Keys.Down Then ShowWindow()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawLine(SystemPens.ControlDark, Width - ArrowWidth, 4, Width - ArrowWidth, Height - 5)
        End Sub
    End Class
End Namespace
