' Returns -1.7E+308 when the value equals _missingValue with either sign, and returns any other
' value unchanged.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI
	
	
	
	Public Function TenToMissing(ByRef ZValue As Double) As Double
		If ZValue = _missingValue Or ZValue = -_missingValue Then
			TenToMissing = -1.7E+308
		Else
			TenToMissing = ZValue
		End If
	End Function
End Class
End Namespace
