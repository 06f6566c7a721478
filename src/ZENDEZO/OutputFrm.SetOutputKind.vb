Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm

    ''' <summary>
    ''' Makes kind the window's kind, which its title, menus and save buttons read, and builds the
    ''' title again.
    ''' </summary>
    Friend Sub SetOutputKind(ByVal kind As Reporting.ImageFactory.OutputKind)
        _currentMode = kind
        UpdateWindowTitle()
    End Sub

End Class
End Namespace
