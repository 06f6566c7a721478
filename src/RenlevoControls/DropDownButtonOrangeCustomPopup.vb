Namespace RenlevoControls
    ''' <summary>A DropDownButtonOrange whose window is filled by its GetWindowReady handler.</summary>
    Public Class DropDownButtonOrangeCustomPopup
        Inherits DropDownButtonOrange

        ''' <summary>Raised when a popup that ShowPopup showed is closed.</summary>
        Public Event PopupClosed As EventHandler

        ''' <summary>Shows popup just below this button, owned by owner.</summary>
        Public Sub ShowPopup(ByVal owner As Form, ByVal popup As Form)
            popup.StartPosition = FormStartPosition.Manual
            popup.Location = PointToScreen(New Point(0, Height))
            AddHandler popup.FormClosed, Sub() RaiseEvent PopupClosed(Me, EventArgs.Empty)
            popup.Show(owner)
        End Sub
    End Class
End Namespace
