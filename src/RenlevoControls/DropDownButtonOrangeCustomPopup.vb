Namespace RenlevoControls
    ''' <summary>A DropDownButtonOrange whose window is filled by its GetWindowReady handler.</summary>
    Public Class DropDownButtonOrangeCustomPopup
        Inherits DropDownButtonOrange
    End Class
End Namespace
