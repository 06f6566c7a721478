Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI
    '-----
    Public Function TenToMissing(ByRef ZValue As Double) As Double
        'Converts the sentinel value to the missing value designator -1.7E+308.
        If ZValue = MissingValue Or ZValue = -MissingValue Then TenToMissing = -1.7E+308 Else TenToMissing = ZValue
    End Function 'TenToMissing

End Class
End Namespace
