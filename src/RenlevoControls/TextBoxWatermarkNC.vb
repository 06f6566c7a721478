Namespace RenlevoControls
    ''' <summary>A TextBoxNC that shows WatermarkText, greyed, while it is empty and not focused.</summary>
    Public Class TextBoxWatermarkNC
        Inherits TextBoxNC

        Private _watermarkText As String = ""
        Private _watermarkColor As Color = SystemColors.ControlDark
        Private _watermarkFont As Font

        Public Sub New()
        End Sub

        Public Sub New(ByVal watermark As String)
            _watermarkText = If(watermark, "")
        End Sub

        Public Property WatermarkText As String
            Get
                Return _watermarkText
            End Get
            Set(ByVal value As String)
                _watermarkText = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property WatermarkColor As Color
            Get
                Return _watermarkColor
            End Get
            Set(ByVal value As Color)
                _watermarkColor = value
                Invalidate()
            End Set
        End Property

        Public Property WatermarkFont As Font
            Get
                Return If(_watermarkFont, Font)
            End Get
            Set(ByVal value As Font)
                _watermarkFont = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            Const WM_PAINT As Integer = &HF
            If m.Msg = WM_PAINT AndAlso TextLength = 0 AndAlso Not Focused AndAlso _watermarkText.Length > 0 Then
                Using g As Graphics = CreateGraphics()
                    TextRenderer.DrawText(g, _watermarkText, WatermarkFont, ClientRectangle, _watermarkColor,
                        TextFormatFlags.Left Or TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
    End Class
End Namespace
