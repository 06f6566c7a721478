' Returns -1.7E+308 when the value equals _missingValue in either sign, and otherwise returns the
' value unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

#Region "Translate 10 to Missing"
    Public Function TenToMissing(ByRef ZValue As Double) As Double
        If ZValue = _missingValue Or ZValue = -_missingValue Then
            TenToMissing = -1.7E+308
        Else
            ' ZValue is passed ByRef but never assigned, so the caller's variable stays as it was.
            TenToMissing = ZValue
        End If
    End Function
#End Region

End Class
End Namespace
