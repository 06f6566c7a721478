Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

    ''' <summary>
    ''' The colour of a probability cell: red when the probability is below alpha (the test
    ''' rejects), black otherwise, as the table's other red and black cells are chosen.
    ''' </summary>
    Private Function ChooseColor(ByVal probability As Double, ByVal alpha As Double) As Color
        If probability <> -1.7E+308 And probability < alpha Then Return Color.Red
        Return Color.Black
    End Function

End Class
End Namespace
