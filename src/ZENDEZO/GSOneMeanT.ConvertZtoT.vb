' Converts a z-score by passing its normal CDF probability, with df, to ComputeQuantileLargeDf;
' sentinel inputs and output mode 1 return the input unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

		Public Function ConvertZtoT(ByVal ZValue As Double, ByVal df As Double) As Double
			Dim result As Double
			' Sentinels are tested first so they never reach the CDF.
			If ZValue = -1.7E+308 Then
				result = -1.7E+308
			ElseIf ZValue = -_missingValue Then
				result = -_missingValue
			ElseIf ZValue = _missingValue Then
				result = _missingValue
			ElseIf _outputMode = 1 Then
				result = ZValue
			Else
				Dim probability As Double = Reporting.DistributionFunctions.NormalCdf(ZValue)
				result = Reporting.DistributionFunctions.ComputeQuantileLargeDf(probability, df)
			End If
			Return result
		End Function
End Class
End Namespace
