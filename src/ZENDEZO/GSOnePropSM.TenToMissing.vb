' Replaces the missing-value sentinel, positive or negative, with -1.7E+308 and returns every
' other value unchanged.
Option Strict Off
Option Explicit On
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM


    Function TenToMissing(ByRef ZValue As Double) As Double
        ' ZValue is only read despite ByRef.
        If ZValue = _missingValue Or ZValue = -_missingValue Then '  missing value
            TenToMissing = -1.7E+308
        Else
            TenToMissing = ZValue
        End If
    End Function
End Class
End Namespace
