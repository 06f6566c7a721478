Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm

    ''' <summary>
    ''' The control that takes the focus when the home form is brought up: the search box, which
    ''' the form also focuses when it is first shown.
    ''' </summary>
    Friend Function GetFocusControl() As RenlevoControls.ComboBoxNC
        Return cboInterval
    End Function

End Class
End Namespace
