Namespace Reporting
Partial Friend NotInheritable Class CorrelationMatrixBuilder2

	''' <summary>
	''' Reads one entry of the procedure window as a number between minimum and maximum. The two
	''' flags say whether each end may be reached: 1 takes the limit itself, 0 only values strictly
	''' inside it. A readable entry in range goes to value and leaves failed at 0; an empty or
	''' unreadable entry, or one out of range, leaves value as it was and sets failed to 1.
	''' </summary>
	Friend Shared Sub ReadBoundedValue(ByVal entry As Object, ByVal lowIncluded As Integer, ByVal highIncluded As Integer, ByVal minimum As Double, ByVal maximum As Double, ByRef value As Double, ByRef failed As Integer)
		Dim number As Double
		failed = 1
		If entry Is Nothing OrElse Not Double.TryParse(CStr(entry), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, number) Then Exit Sub
		If number < minimum OrElse (lowIncluded = 0 AndAlso number = minimum) Then Exit Sub
		If number > maximum OrElse (highIncluded = 0 AndAlso number = maximum) Then Exit Sub
		value = number
		failed = 0
	End Sub

End Class
End Namespace
