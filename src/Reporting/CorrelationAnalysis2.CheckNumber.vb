Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis2

    ''' <summary>Reads a bounded panel number: CorrelationMatrixBuilder2.ReadBoundedValue.</summary>
    Private Sub CheckNumber(ByVal entry As Object, ByVal lowIncluded As Integer, ByVal highIncluded As Integer, ByVal minimum As Double, ByVal maximum As Double, ByRef value As Double, ByRef failed As Integer)
        CorrelationMatrixBuilder2.ReadBoundedValue(entry, lowIncluded, highIncluded, minimum, maximum, value, failed)
    End Sub

End Class
End Namespace
