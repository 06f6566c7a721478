Namespace RenlevoControls
    ''' <summary>A DropDownButton in the flat orange style of ButtonOrange.</summary>
    Public Class DropDownButtonOrange
        Inherits DropDownButton

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
            FlatAppearance.MouseOverBackColor = RENLEVO1.ButtonOrange.SelectedColor
        End Sub
    End Class
End Namespace
