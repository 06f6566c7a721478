Namespace Reporting
''' <summary>Helpers of the report rows.</summary>
Module ReportRowWriter

    ''' <summary>
    ''' The floor of value, taking a value within tolerance below a whole number as that number:
    ''' FloorTol(2.9999999, 1E-6) is 3, FloorTol(2.5, 1E-6) is 2.
    ''' </summary>
    Public Function FloorTol(ByVal value As Double, ByVal tolerance As Double) As Double
        Return System.Math.Floor(value + System.Math.Abs(tolerance))
    End Function

End Module
End Namespace
