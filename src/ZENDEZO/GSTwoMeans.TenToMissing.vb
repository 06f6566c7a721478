' Maps a missing-value sentinel of either sign to one fixed marker and passes every other value
' through unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    Function TenToMissing(ByRef ZValue As Double) As Double ' Clearly specifies a missing number (-1.7e308).
        ' ZValue is only read here, so the caller's variable is left unchanged even though it is
        ' passed ByRef.
        If (ZValue = _missingValue Or ZValue = -_missingValue) Then
            Return -1.7E+308
        Else
            Return ZValue
        End If

    End Function
End Class
End Namespace
