' Replaces the class's missing-value marker, of either sign, with -1.7E+308 and returns any other
' value unchanged.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    Public Function TenToMissing(ByRef ZValue As Double) As Double

        If (ZValue = _missingValue Or ZValue = -_missingValue) Then
            TenToMissing = -1.7E+308
        Else
            TenToMissing = ZValue
        End If

    End Function


End Class
End Namespace
