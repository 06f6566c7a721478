' Replaces the MissingMarker value, of either sign, with -1.7E+308 and returns all other values
' unchanged.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM


    Function TenToMissing(ByRef ZValue As Double) As Double
        If ZValue = MissingMarker Or ZValue = -MissingMarker Then
            ' -1.7E+308 is close to the most negative finite Double.
            Return -1.7E+308
        Else
            Return ZValue
        End If
    End Function


End Class
End Namespace
