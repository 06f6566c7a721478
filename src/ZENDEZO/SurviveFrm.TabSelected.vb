Namespace ZENDEZO
Partial Public NotInheritable Class SurviveFrm

    ''' <summary>
    ''' Brings up the tab page that the stored layout selected when the form loads: the page is
    ''' made the active control, so the form opens on it.
    ''' </summary>
    Private Sub Tab_Selected()
        If NcTabControl.SelectedTab IsNot Nothing Then
            NcTabControl.SelectedTab.Select()
        End If
    End Sub

End Class
End Namespace
