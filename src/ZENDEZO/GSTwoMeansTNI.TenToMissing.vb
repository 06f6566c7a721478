' Returns -1.7E+308 when the value equals the missing marker in either sign, and otherwise returns
' the value unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

    Function TenToMissing(ByRef ZValue As Double) As Double
        ' Comparing against the negated marker as well means a sign-flipped marker is also treated
        ' as missing.
        If ZValue = _missingMarker Or ZValue = -_missingMarker Then
            TenToMissing = -1.7E+308
        Else
            TenToMissing = ZValue
        End If
    End Function

End Class
End Namespace
