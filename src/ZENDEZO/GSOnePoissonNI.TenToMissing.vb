' Replaces the missing-value sentinel, of either sign, with -1.7E+308 and returns every other
' value unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

    ''' <summary>
    ''' ZValue is passed ByRef but never assigned, so the caller's variable keeps its value.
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
