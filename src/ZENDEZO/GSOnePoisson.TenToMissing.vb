' Replaces the missing-value sentinel, of either sign, with -1.7E+308 and returns other values
' unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson


    Function TenToMissing(ByRef ZValue As Double) As Double
        If (ZValue = _missingValue) Or (ZValue = -_missingValue) Then TenToMissing = -1.7E+308 Else TenToMissing = ZValue
    End Function

End Class
End Namespace
