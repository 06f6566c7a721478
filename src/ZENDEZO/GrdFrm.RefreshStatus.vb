Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm

    ''' <summary>
    ''' Called by the compliance check once the licence state is known: the data window's title
    ''' carries that state, so it is built again.
    ''' </summary>
    Friend Sub RefreshStatus()
        UpdateWindowTitle()
    End Sub

End Class
End Namespace
