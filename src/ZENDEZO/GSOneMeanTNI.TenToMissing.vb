' Replaces a value equal to plus or minus _missingValue with -1.7E+308, otherwise returns it
' unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI
	''' <summary>
	''' ZValue is only read, so passing it ByRef never changes the caller's variable.
	''' </summary>
	Function TenToMissing(ByRef ZValue As Double) As Double
		If ZValue = _missingValue Or ZValue = -_missingValue Then
			TenToMissing = -1.7E+308
		Else
			TenToMissing = ZValue
		End If
	End Function

End Class
End Namespace
