Namespace RenlevoControls
    ''' <summary>How a ButtonOrange looks while it is not selected.</summary>
    Public Enum ButtonNormalState
        None
        Square
    End Enum
End Namespace

Namespace RENLEVO1
    ''' <summary>
    ''' A flat button of a column of tab buttons: the selected one (IsSelected) is drawn orange.
    ''' </summary>
    Public Class ButtonOrange
        Inherits Button

        Public Shared ReadOnly SelectedColor As Color = Color.FromArgb(255, 200, 120)
        Private _isSelected As Boolean
        Private _normalBackgroundState As RenlevoControls.ButtonNormalState

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
            FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 228, 185)
        End Sub

        Public Property IsSelected As Boolean
            Get
                Return _isSelected
            End Get
            Set(ByVal value As Boolean)
                _isSelected = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Square draws a border round the button when it is not selected; None draws none.</summary>
        Public Property NormalBackgroundState As RenlevoControls.ButtonNormalState
            Get
                Return _normalBackgroundState
            End Get
            Set(ByVal value As RenlevoControls.ButtonNormalState)
                _normalBackgroundState = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _isSelected Then
                Using b As New SolidBrush(Color.FromArgb(110, SelectedColor))
                    e.Graphics.FillRectangle(b, ClientRectangle)
                End Using
            ElseIf _normalBackgroundState = RenlevoControls.ButtonNormalState.Square Then
                e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            End If
        End Sub

        ''' <summary>Shows popup just below this button, owned by owner.</summary>
        Public Sub ShowPopup(ByVal owner As Form, ByVal popup As Form)
            popup.StartPosition = FormStartPosition.Manual
            popup.Location = PointToScreen(New Point(0, Height))
            popup.Show(owner)
        End Sub
    End Class
End Namespace
