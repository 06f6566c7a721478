Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

	Public Function TenToMissing(ByRef ZValue As Double) As Double

        'This function checks if a value is +-big and replaces it with missing.

		If (ZValue = _missingValue) Or (ZValue = -_missingValue) Then

			' Both signs of the stored limit return this one fixed missing code.
			TenToMissing = -1.7E+308

		Else

			TenToMissing = ZValue

		End If

	End Function

End Class
End Namespace
