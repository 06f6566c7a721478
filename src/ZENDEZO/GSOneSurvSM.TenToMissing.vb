Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

    Public Function TenToMissing(ByRef ZValue As Double) As Double
        '   Returns missing if the value is plus or minus the missing value marker
        If ZValue = MissingValue Or ZValue = -MissingValue Then
            ' Standard missing code, near the most negative Double.
            TenToMissing = -1.7E+308
        Else
            ' Other values, NaN included, pass through unchanged.
            TenToMissing = ZValue
        End If
    End Function

End Class
End Namespace
