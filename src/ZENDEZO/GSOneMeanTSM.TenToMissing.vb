' Replaces the missing-value marker of either sign with -1.7E+308, and returns any other value
' unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

	Public Function TenToMissing(ByRef ZValue As Double) As Double

		If ZValue = MissingValue Or ZValue = -MissingValue Then
			TenToMissing = -1.7E+308
		Else
			TenToMissing = ZValue
		End If

	End Function

End Class
End Namespace
