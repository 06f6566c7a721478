' Returns -1.7E+308 when the value equals MissingValue or its negation, and otherwise returns the
' value unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps

    Public Function TenToMissing(ByRef ZValue As Double) As Double

        If ZValue = MissingValue Or ZValue = -MissingValue Then
            TenToMissing = -1.7E+308
        Else
            TenToMissing = ZValue
        End If

    End Function

End Class
End Namespace
