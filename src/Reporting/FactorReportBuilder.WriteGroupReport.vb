' Builds one group block of a report and computes the per-row statistics that feed it.
' WriteGroupReport writes the block for one index: a header first, then one value row per
' criterion, then a keep-together layout. ComputeRowMetrics fills Elements(2) of a member from
' Elements(0). It runs FindUpperLimit three times, and each run searches by calling
' ComputeStatistics again and again. Its results pass through SquareRootOrMissing,
' ComputePercentShare and ComputeReciprocal. Throughout, -1.7E+308 acts as a missing-value marker:
' it is set, checked and passed on.
Imports System.Math
Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

#Region "Helper Procedures"
	''' <summary>
	''' The test on Indices(dec) does not depend on CritNo, so either every criterion from Delay+1
	''' to Mode gets a row or none does. The header is written only before the first row, so an
	''' empty pass writes no header, though the layout call at the end still runs.
	''' </summary>
	Private Sub WriteGroupReport(ByVal dec As Integer)

		' Reset so that each call writes its own header.
		_headerWritten = 0
		Dim CritName As String = ""
		Dim ExcelLine As String
		Dim MtitleLot As String
		Dim ExcelLot As String
		Dim Mu As String
		Dim Nu As String
		Dim Filler As String
		Dim MNotation As String

		For CritNo As Integer = _analysis.Delay + 1 To _analysis.Mode
			If _analysis.Indices(dec) <> 0 Then
				If _headerWritten = 0 Then
					_headerWritten = 1
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820929), 0, _writerState)

					Select Case _analysis.Version
						Case 0
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225108), 0, StringTable.ReadString(1224900), 0, _writerState, 3)
						Case 1
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225108), 0, StringTable.ReadString(1224933), 0, _writerState, 3)
					End Select

					ExcelLine = ""
					MtitleLot = StringTable.ReadString(982811) & _analysis.ProjectName & StringTable.ReadString(1224976)
					ExcelLot = StringTable.ReadString(1225127)
					Mu = StringTable.ReadString(1225160)
					Nu = StringTable.ReadString(85551)
					Filler = StringTable.ReadString(85614)
					MNotation = StringTable.ReadString(1225087)

					' With Decimals at 1 or less the table has three columns. Otherwise a fourth,
					' leading column holds the display name from GetVarDisplayName and the
					' MNotation title.
					If _analysis.Decimals <= 1 Then
						AutoReportModule.Invoke(ExcelLot, 0, ExcelLine, 0, ExcelLine, 0, _writerState)
						AutoReportModule.Invoke(ExcelLine, 0, MtitleLot, 0, ExcelLine, 0, _writerState)
						AutoReportModule.Invoke(Mu, 0, Nu, 0, Filler, 0, _writerState)
					Else
						CritName = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
						AutoReportModule.Invoke(ExcelLine, 0, ExcelLot, 0, ExcelLine, 0, ExcelLine, 0, _writerState)
						AutoReportModule.Invoke(MNotation, 0, ExcelLine, 0, MtitleLot, 0, ExcelLine, 0, _writerState)
						AutoReportModule.Invoke(CritName, 0, Mu, 0, Nu, 0, Filler, 0, _writerState)
					End If
				End If
				' A fresh 21-slot array for each row, of which only slots 1 to 4 are filled.
				_rowValues = New Object(20) {}
				With _cells(CritNo).Members(dec)
					_rowValues(1) = _cells(CritNo).Description
					' Version 1 reads Elements(0) and version 0 reads Elements(2), which
					' ComputeRowMetrics fills. Any other version leaves slots 2 to 4 as Nothing.
					Select Case _analysis.Version
						Case 1
							_rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Ratio, _analysis.Unit)
							_rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Angle, _analysis.Unit)
							_rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Offset, _analysis.Unit)
						Case 0
							_rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Ratio, _analysis.Unit)
							_rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Angle, _analysis.Unit)
							_rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Offset, _analysis.Unit)
					End Select
					If _analysis.Decimals <= 1 Then
						AutoReportModule.AppendValues(_rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _writerState, "", 0)
					Else
						' In the four-column layout, a row break comes just before the last
						' criterion's values.
						If CritNo = _analysis.Mode Then
							AutoReportModule.AppendRow(_writerState)
						End If
						AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _writerState, "", 0)
					End If
				End With
			End If
		Next
		AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub

	''' <summary>
	''' Finds the added value at which Deflection meets CritPoint. It starts at 0.1 and doubles up
	''' to 16 times while Deflection stays above CritPoint, for example 0.1, then 0.2, then 0.4. It
	''' then bisects between 0 and that bound for up to 50 steps and stops when the gap is under
	''' _analysis.Ratio. The last midpoint is returned.
	''' </summary>
	Private Sub FindUpperLimit(ByRef CritPoint As Double, ByRef AcceptSamples As MetaDataModel.MemberData, ByRef ChartUpperBound As Double)
		Dim Lim_Upper As Double = 0.1
		Dim LastP As Double = 0
		Dim I1 As Integer
		ChartUpperBound = -1.7E+308
		For I1 = 1 To 16
			ComputeStatistics(2, Lim_Upper, AcceptSamples)
			With AcceptSamples.Elements(2)
				' A missing Deflection is not greater than CritPoint, so it also ends the
				' widening.
				If Not (.Deflection > CritPoint) Then Exit For
			End With
			Lim_Upper *= 2
		Next
		For I1 = 1 To 50
			ChartUpperBound = (LastP + Lim_Upper) / 2
			ComputeStatistics(2, ChartUpperBound, AcceptSamples)
			With AcceptSamples.Elements(2)
				If Abs(.Deflection - CritPoint) < _analysis.Ratio Then Exit For
				If .Deflection < CritPoint Then
					Lim_Upper = ChartUpperBound
				ElseIf .Deflection > CritPoint Then
					LastP = ChartUpperBound
				End If
			End With
		Next
	End Sub

	''' <summary>
	''' Copies the layout and Spectrum of Elements(0) into Elements(Row). Each positive weight w
	''' becomes 1/(1/w + AcceptQual), so w=4 with AcceptQual=0.25 gives 2. Phase is then the
	''' weighted mean, Bias is 1/SumW and Deflection is the weighted sum of squared deviations.
	''' </summary>
	Private Sub ComputeStatistics(ByRef Row As Integer, ByRef AcceptQual As Double, ByRef AcceptSamples As MetaDataModel.MemberData)
		Dim fC As Double
		Dim SumW As Double

		Dim j As Integer
		With AcceptSamples.Elements(Row)
			.Spacing = AcceptSamples.Elements(0).Spacing
			.Length = AcceptSamples.Elements(0).Length
			.Sequence = AcceptSamples.Elements(0).Sequence
			' Index 0 is left unused in Spectrum, and Samples(0) later holds the sum of weights.
			ReDim .Spectrum(CType(.Spacing, Integer))
			For j = 1 To CType(.Spacing, Integer)
				.Spectrum(j) = AcceptSamples.Elements(0).Spectrum(j)
			Next j
			ReDim .Samples(CType(.Spacing, Integer))
			.Samples(0) = 0.0#
			For j = 1 To CType(.Spacing, Integer)
				' A weight that is not positive, before or after the change, is marked missing and
				' so is left out of every sum below.
				If AcceptSamples.Elements(0).Samples(j) > 0.0# Then
					.Samples(j) = (1.0# / AcceptSamples.Elements(0).Samples(j)) + AcceptQual
					If .Samples(j) > 0.0# Then
						.Samples(j) = 1.0# / .Samples(j)
					Else
						.Samples(j) = -1.7E+308
					End If
				Else
					.Samples(j) = -1.7E+308
				End If
			Next j
			fC = 0.0#
			SumW = 0.0#
			.Deflection = 0.0#
			.Area = 0.0#
			For j = 1 To CType(.Spacing, Integer)
				If .Samples(j) > 0.0# And .Spectrum(j) <> -1.7E+308 Then
					SumW += .Samples(j)
					fC += .Samples(j) * .Spectrum(j)
					.Area = .Area + 1.0#
				End If
			Next j
			' Area ends as the count of included points minus one, or -1 when none are included.
			.Area = .Area - 1.0#
			.Samples(0) = SumW
			' With no positive weight, all three results are marked missing instead of leaving
			' Deflection at 0.
			If SumW > 0.0# Then
				.Phase = fC / SumW
				.Bias = 1.0# / SumW
				For j = 1 To CType(.Spacing, Integer)
					If .Samples(j) > 0.0# And .Spectrum(j) <> -1.7E+308 Then
						.Deflection = .Deflection + (.Samples(j) * (.Spectrum(j) - .Phase) ^ 2.0#)
					End If
				Next j
			Else
				.Deflection = -1.7E+308
				.Phase = -1.7E+308
				.Bias = -1.7E+308
			End If
		End With
	End Sub

	''' <summary>
	''' Takes the square root of d, so 9 gives 3. A missing d stays missing, and a negative d is
	''' clamped to 0 in place as well as in c.
	''' </summary>
	Private Sub SquareRootOrMissing(ByRef d As Double, ByRef c As Double)
		If d = -1.7E+308 Then
			c = -1.7E+308
		ElseIf d < 0.0# Then
			d = 0.0#
			c = 0.0#
		Else
			c = Sqrt(d)
		End If
	End Sub

	''' <summary>
	''' Gives d as a percentage of d+rx2, so d=1 and rx2=3 give 25. The result stays missing if
	''' either input is missing or the sum is not positive.
	''' </summary>
	Private Sub ComputePercentShare(ByRef d As Double, ByRef rx2 As Double, ByRef RX As Double)
		RX = -1.7E+308
		If d <> -1.7E+308 And rx2 <> -1.7E+308 Then
			Dim Denominator As Double = d + rx2
			If Denominator > 0 Then RX = (d / Denominator) * 100.0#
		End If
	End Sub

	''' <summary>
	''' Turns a percentage Q into 1/(1-Q/100) and its root, so Q=75 gives 4 and 2. A value of 100 or
	''' above, or a missing Q, leaves both missing.
	''' </summary>
	Private Sub ComputeReciprocal(ByRef Quality As Double, ByRef fCVe As Double, ByRef FnCVAQL As Double)
		fCVe = -1.7E+308
		FnCVAQL = -1.7E+308
		If Quality <> -1.7E+308 Then
			Dim ValueA As Double = 1.0# - (Quality / 100.0#)
			If ValueA > 0.0# Then
				fCVe = 1.0# / ValueA
				FnCVAQL = Sqrt(Abs(fCVe))
			End If
		End If
	End Sub

	''' <summary>
	''' Uses the Area of Elements(0) and two TruncatedMean values at Length/2 and 1-Length/2 as the
	''' three targets. Each FindUpperLimit call rebuilds the Samples and Deflection of Elements(2),
	''' but Force, Acceleration and Velocity are left alone by those rebuilds, so they survive the
	''' later searches.
	''' </summary>
	Private Sub ComputeRowMetrics(ByRef AcceptSamples As MetaDataModel.MemberData)
		Dim Temp As Double
		Dim ValueHi As Double
		Dim ValueLo As Double
		With AcceptSamples.Elements(2)
			.Spacing = AcceptSamples.Elements(0).Spacing
			.Length = AcceptSamples.Elements(0).Length
			.Sequence = AcceptSamples.Elements(0).Sequence
			Temp = AcceptSamples.Elements(0).Area
			ValueHi = DistributionFunctions.TruncatedMean(1.0# - (.Length / 2.0#), Temp)
			ValueLo = DistributionFunctions.TruncatedMean(.Length / 2.0#, Temp)
			FindUpperLimit(ValueLo, AcceptSamples, .Force)
			SquareRootOrMissing(.Force, .Density)
			FindUpperLimit(ValueHi, AcceptSamples, .Acceleration)
			SquareRootOrMissing(.Acceleration, .Impulse)
			FindUpperLimit(Temp, AcceptSamples, .Velocity)
			SquareRootOrMissing(.Velocity, .Momentum)
			' Ratio, Angle and Offset are the values WriteGroupReport shows for version 0.
			ComputePercentShare(.Velocity, AcceptSamples.Elements(0).Impedance, .Ratio)
			ComputePercentShare(.Acceleration, AcceptSamples.Elements(0).Impedance, .Angle)
			ComputePercentShare(.Force, AcceptSamples.Elements(0).Impedance, .Offset)
			ComputeReciprocal(.Ratio, .Moment, .Width)
			ComputeReciprocal(.Angle, .Shear, .Stress)
			ComputeReciprocal(.Offset, .Axial, .Strain)
		End With
	End Sub

#End Region

End Class
End Namespace
