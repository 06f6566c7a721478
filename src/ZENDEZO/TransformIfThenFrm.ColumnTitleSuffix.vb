Namespace ZENDEZO
Partial Public NotInheritable Class TransformIfThenFrm

    ''' <summary>
    ''' The text that ends the two column titles of the criteria sheet after the variable's name.
    ''' The first commit does not hold it, so it stays empty.
    ''' </summary>
    Private Const AB As String = ""

End Class
End Namespace
