' Replaces the missing-value marker, of either sign, with -1.7E+308 and returns other values
' unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    Public Function TenToMissing(ByRef ZValue As Double) As Double
        ' ZValue is only read, despite ByRef.
        If (ZValue = MissingValue Or ZValue = -MissingValue) Then TenToMissing = -1.7E+308 Else TenToMissing = ZValue
    End Function

End Class
End Namespace
