Namespace ZENDEZO
Partial Public Class SpreadSortFrm

    ''' <summary>
    ''' The placeholder item at index 0 of the three sort-variable lists, which stands for no
    ''' variable. The first commit does not hold its text, so it stays empty.
    ''' </summary>
    Private Const VariableText As String = ""

End Class
End Namespace
