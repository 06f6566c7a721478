' Converts the missing-value sentinel, of either sign, to -1.7E+308; other values pass through
' unchanged.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI
	
	Function TenToMissing(ByRef ZValue As Double) As Double
		
		If ZValue = _missingValue Or ZValue = - _missingValue Then
			TenToMissing = -1.7E+308
		Else
			TenToMissing = ZValue
		End If
		
	End Function
End Class
End Namespace
