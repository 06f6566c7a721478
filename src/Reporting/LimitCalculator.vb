Namespace Reporting
''' <summary>
''' Control limits of one point of an attribute chart (proportion and count charts), whose
''' settings are a QCXbarParmsType; XbarChartFunctions.UpdateChartLimits does the same for the
''' variables charts.
''' </summary>
Module LimitCalculator

	''' <summary>
	''' Stores the centre line and sigma of point outputIndex and its primary and secondary
	''' limits (centre ± multiplier × sigma, floored at 0). The primary limits widen the limit
	''' range of segment limitIndex (pBarLow to pBarUp); the centre, the plotted value (SSTotal)
	''' and the limits in use widen minValue to maxValue, which the caller seeds.
	''' </summary>
	Public Sub UpdateChartLimits(ByRef centerLine As Double, ByRef stdDev As Double, ByRef outputIndex As Integer, ByRef limitIndex As Integer, ByRef qcParams As ChartParameterTypes.QCXbarParmsType, ByRef xbarData As ChartParameterTypes.Xbartype(), ByRef minValue As Double, ByRef maxValue As Double)
		With xbarData(outputIndex)
			.EwmaRbar = centerLine
			.SD = stdDev

			.XPriLimits.Upper = centerLine + qcParams.PrimaryMult * stdDev
			.XPriLimits.Lower = centerLine - qcParams.PrimaryMult * stdDev
			SpecialFunctions.AdjustLimit(.XPriLimits.Upper, qcParams.pBarLow(limitIndex), qcParams.pBarUp(limitIndex))
			SpecialFunctions.AdjustLimit(.XPriLimits.Lower, qcParams.pBarLow(limitIndex), qcParams.pBarUp(limitIndex))
			If .XPriLimits.Lower < 0 Then .XPriLimits.Lower = 0

			.XSecLimits.Upper = centerLine + qcParams.SecondaryMult * stdDev
			.XSecLimits.Lower = centerLine - qcParams.SecondaryMult * stdDev
			If .XSecLimits.Lower < 0 Then .XSecLimits.Lower = 0

			SpecialFunctions.AdjustLimit(centerLine, minValue, maxValue)
			SpecialFunctions.AdjustLimit(.SSTotal, minValue, maxValue)
			If qcParams.PrimaryMult > 0 Then
				SpecialFunctions.AdjustLimit(.XPriLimits.Lower, minValue, maxValue)
				SpecialFunctions.AdjustLimit(.XPriLimits.Upper, minValue, maxValue)
			End If
			If qcParams.SecondaryMult > 0 Then
				SpecialFunctions.AdjustLimit(.XSecLimits.Lower, minValue, maxValue)
				SpecialFunctions.AdjustLimit(.XSecLimits.Upper, minValue, maxValue)
			End If
		End With
	End Sub

End Module
End Namespace
