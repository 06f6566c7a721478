Namespace Reporting
	Partial Friend NotInheritable Class CorrelationMatrixBuilder3
		''' <summary>
		''' Reads a numeric panel entry into value and sets errorFlag to 1 when the entry is not a
		''' number or lies outside minimum to maximum, else to 0. An end is allowed itself only when
		''' its flag (minInclusive, maxInclusive) is 1.
		''' </summary>
		Private Sub ParseBoundedValue(ByVal entry As Object, ByVal minInclusive As Integer, ByVal maxInclusive As Integer, ByVal minimum As Double, ByVal maximum As Double, ByRef value As Double, ByRef errorFlag As Integer)
			errorFlag = 0
			If Not IsNumeric(entry) Then
				errorFlag = 1
				Exit Sub
			End If
			value = CDbl(entry)
			If value < minimum Or value > maximum Then errorFlag = 1
			If minInclusive = 0 And value = minimum Then errorFlag = 1
			If maxInclusive = 0 And value = maximum Then errorFlag = 1
		End Sub
	End Class
End Namespace
