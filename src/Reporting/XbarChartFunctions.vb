' Fills one entry of an Xbar chart output array with its center line, standard deviation and
' primary and secondary control limits. It also widens a running minimum and maximum so the chart
' scale covers every plotted value. Two short routines size the observation-id and runs-test
' arrays of the parameter records.
Option Strict Off
Option Explicit On
Namespace Reporting
Module XbarChartFunctions
	
	Public Sub UpdateChartLimits(ByRef centerLine As Double, ByRef stdDev As Double, ByRef outputIndex As Integer, ByRef limitIndex As Integer, ByRef qcParams As ChartParameterTypes.QcParmsType, ByRef xbarData As ChartParameterTypes.Xbartype(), ByRef minValue As Double, ByRef maxValue As Double)
		'this routine stores in output array located at
		'position outputIndex the XbarR statistics
		'with position control limits located at position limitIndex
		
		xbarData(outputIndex).EwmaRbar = centerLine
		xbarData(outputIndex).SD = stdDev
		
		' Primary limits are the center plus or minus PrimaryMult standard deviations. For
		' example, center 10, SD 2 and multiplier 3 give 16 and 4. Each limit then goes by
		' reference to AdjustLimit with the bounds at limitIndex, and a negative lower limit is
		' raised to zero.
		xbarData(outputIndex).XPriLimits.Upper = centerLine + qcParams.PrimaryMult * stdDev
		xbarData(outputIndex).XPriLimits.Lower = centerLine - qcParams.PrimaryMult * stdDev
		AdjustLimit(xbarData(outputIndex).XPriLimits.Upper, qcParams.pBarLow(limitIndex), qcParams.pBarUp(limitIndex))
		AdjustLimit(xbarData(outputIndex).XPriLimits.Lower, qcParams.pBarLow(limitIndex), qcParams.pBarUp(limitIndex))
		If xbarData(outputIndex).XPriLimits.Lower < 0 Then xbarData(outputIndex).XPriLimits.Lower = 0
		
		' Secondary limits skip AdjustLimit; only the zero floor on the lower limit applies.
		xbarData(outputIndex).XSecLimits.Upper = centerLine + qcParams.SecondaryMult * stdDev
		xbarData(outputIndex).XSecLimits.Lower = centerLine - qcParams.SecondaryMult * stdDev
		If xbarData(outputIndex).XSecLimits.Lower < 0 Then xbarData(outputIndex).XSecLimits.Lower = 0
		
		' minValue and maxValue are ByRef accumulators, so calling this for each entry grows one
		' range over the whole chart. They are only widened here, never reset.
		If minValue > centerLine Then minValue = centerLine
		If maxValue < centerLine Then maxValue = centerLine
		If minValue > xbarData(outputIndex).SSTotal Then minValue = xbarData(outputIndex).SSTotal
		If maxValue < xbarData(outputIndex).SSTotal Then maxValue = xbarData(outputIndex).SSTotal
		
		
		' Limits join the range only when their multiplier is positive, so a zero multiplier
		' leaves the scale to the center line and SSTotal.
		If qcParams.PrimaryMult > 0 Then
			If minValue > xbarData(outputIndex).XPriLimits.Lower Then minValue = xbarData(outputIndex).XPriLimits.Lower
			If maxValue < xbarData(outputIndex).XPriLimits.Lower Then maxValue = xbarData(outputIndex).XPriLimits.Lower
			
			If minValue > xbarData(outputIndex).XPriLimits.Upper Then minValue = xbarData(outputIndex).XPriLimits.Upper
			If maxValue < xbarData(outputIndex).XPriLimits.Upper Then maxValue = xbarData(outputIndex).XPriLimits.Upper
		End If
		
		If qcParams.SecondaryMult > 0 Then
			If minValue > xbarData(outputIndex).XSecLimits.Lower Then minValue = xbarData(outputIndex).XSecLimits.Lower
			If maxValue < xbarData(outputIndex).XSecLimits.Lower Then maxValue = xbarData(outputIndex).XSecLimits.Lower
			
			If minValue > xbarData(outputIndex).XSecLimits.Upper Then minValue = xbarData(outputIndex).XSecLimits.Upper
			If maxValue < xbarData(outputIndex).XSecLimits.Upper Then maxValue = xbarData(outputIndex).XSecLimits.Upper
		End If
	End Sub
	
	Public Sub InitializeQcParams(ByRef qcParams As ChartParameterTypes.QcParmsType)
		' Each array gets upper bound 12 or 10, that is 13 or 11 slots. ReDim without Preserve
		' discards any existing contents.
		ReDim qcParams.ObservationIds(12)
		ReDim qcParams.RunsTests(10)
	End Sub
	
	''' <summary>
	''' Same sizing as InitializeQcParams, applied to the Xbar parameter record.
	''' </summary>
	Public Sub InitializeXbarParams(ByRef xbarParams As ChartParameterTypes.QCXbarParmsType)
		ReDim xbarParams.ObservationIds(12)
		ReDim xbarParams.RunsTests(10)
	End Sub
End Module
End Namespace
