Namespace Reporting
    Partial Module OutlineUpdater

        ''' <summary>
        ''' The help menu sets a form's frames for a reference mode under this name; SetFrameMode
        ''' does the work, as for the other open forms.
        ''' </summary>
        Public Sub ApplyRefMode(ByVal mode As RefMode, ByVal frm As Object, ByVal refresh As Boolean)
            SetFrameMode(mode, frm, refresh)
        End Sub

    End Module
End Namespace
