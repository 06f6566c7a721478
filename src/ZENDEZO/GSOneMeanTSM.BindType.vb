Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

    ''' <summary>
    ''' The Binding values of a futility spending function that the stage report compares, as the
    ''' sibling reports compare them (0 non-binding, 1 binding).
    ''' </summary>
    Private Enum BindType As Integer
        Non = 0
        Lower = 1
    End Enum

End Class
End Namespace
