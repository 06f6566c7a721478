' Converts the _missingValue sentinel, positive or negative, to -1.7E+308; any other value is
' returned unchanged.
Option Strict Off
Option Explicit On
Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneSurv


        ''' <summary>
        ''' ZValue is passed ByRef but is only read here, so the caller's variable is never changed.
        ''' </summary>
        Public Function TenToMissing(ByRef ZValue As Double) As Double
            If ZValue = _missingValue Or ZValue = -_missingValue Then
                TenToMissing = -1.7E+308
            Else
                TenToMissing = ZValue
            End If
        End Function

    End Class
End Namespace
