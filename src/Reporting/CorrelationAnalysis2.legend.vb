Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis2

    ''' <summary>
    ''' Reads a panel entry as a number between low and high into result; each bound belongs to
    ''' the range only when its flag is 1. failed is 1 when the entry is not a number or lies
    ''' outside the range (result then keeps what it held), else 0.
    ''' </summary>
    Private Sub CheckNumber(ByVal value As Object, ByVal lowInclusive As Integer, ByVal highInclusive As Integer, ByVal low As Double, ByVal high As Double, ByRef result As Double, ByRef failed As Integer)
        Dim number As Double
        failed = 1
        If value Is Nothing OrElse Not IsNumeric(value) Then Exit Sub
        number = CDbl(value)
        If number < low OrElse (number = low AndAlso lowInclusive = 0) Then Exit Sub
        If number > high OrElse (number = high AndAlso highInclusive = 0) Then Exit Sub
        result = number
        failed = 0
    End Sub

End Class
End Namespace
