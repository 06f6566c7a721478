Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

    ' Set z value to a missing value if it is one of the
    '   missing value.
    Public Function TenToMissing(ByRef ZValue As Double) As Double
        ' Both the positive and negative marker count as missing.
        If ZValue = MissingMarker Or ZValue = -MissingMarker Then
            ' -1.7E+308 is the missing-value code returned instead.
            TenToMissing = -1.7E+308
        Else
            TenToMissing = ZValue
        End If
    End Function

End Class

End Namespace
