' Replaces the MissingValue sentinel, positive or negative, with -1.7E+308 and returns every other
' value unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

    Public Function TenToMissing(ByRef ZValue As Double) As Double
        Dim Result As Double
        ' ZValue is passed ByRef but is only read, never changed.
        If ZValue = MissingValue Or ZValue = -MissingValue Then
            Result = -1.7E+308
        Else
            Result = ZValue
        End If
        Return Result
    End Function

End Class
End Namespace
