' Replaces the missing-value marker, positive or negative, with -1.7E+308; any other value is
' returned unchanged.
Namespace ZENDEZO
	Partial Public NotInheritable Class GSTwoPropsNI

		Public Function TenToMissing(ByRef ZValue As Double) As Double

			If ZValue = _missingValue Or ZValue = -_missingValue Then
				TenToMissing = -1.7E+308
			Else
				TenToMissing = ZValue
			End If
		End Function

	End Class
End Namespace
