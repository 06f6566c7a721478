' Maps the missing-value sentinel of either sign to -1.7E+308; every other value passes through
' unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

#Region "Hidden"

	' % TenToMissing
	Public Function TenToMissing(ByRef ZValue As Double) As Double
		If ZValue = MissingValue Or ZValue = -MissingValue Then
			TenToMissing = -1.7E+308
		Else
			' ZValue is passed ByRef but only read here, so the caller's variable never changes.
			TenToMissing = ZValue
		End If
	End Function

#End Region

End Class
End Namespace
