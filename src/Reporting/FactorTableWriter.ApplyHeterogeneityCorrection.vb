' Derives summary figures for a member from its element 0. CalculateConfidenceBounds fills element
' 2 by solving three thresholds and turning each into a percentage and an inverse-root factor.
' ApplyHeterogeneityCorrection fills element 1 by adding a term z to each sample's reciprocal
' weight and then pooling a weighted mean with bounds. The value -1.7e+308 marks a missing figure
' throughout. When Dimension is 0, ApplyHeterogeneityCorrection reads element 2's Velocity, so
' CalculateConfidenceBounds must run first.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

	Private Sub CalculateConfidenceBounds(ByRef d As MetaDataModel.MemberData)


		Dim uqtest As Boolean
		uqtest = _outputEnabled <> 0

		Dim c, cl As Double

		With d.Elements(2)
			.Spacing = d.Elements(0).Spacing
			.Length = d.Elements(0).Length
			.Sequence = d.Elements(0).Sequence
			Dim z As Double = d.Elements(0).Area
			' The two TruncatedMean calls use tail points taken from Length and share z from
			' element 0's Area. For example, Length 0.05 gives arguments 0.975 for c and 0.025 for
			' cl.
			c = DistributionFunctions.TruncatedMean(1 - .Length / 2, z)
			cl = DistributionFunctions.TruncatedMean(.Length / 2, z)
			' Each SolveForThreshold result goes straight into ComputeSafeRoot, so the three
			' solve-and-root pairs do not depend on one another.
			SolveForThreshold(cl, d, .Force)
			ComputeSafeRoot(.Force, .Density)
			SolveForThreshold(c, d, .Acceleration)
			ComputeSafeRoot(.Acceleration, .Impulse)
			SolveForThreshold(z, d, .Velocity)
			ComputeSafeRoot(.Velocity, .Momentum)
			' Each threshold becomes a share against element 0's Impedance: Velocity feeds Ratio,
			' Acceleration feeds Angle, and Force feeds Offset.
			ComputePercentage(.Velocity, d.Elements(0).Impedance, .Ratio)
			ComputePercentage(.Acceleration, d.Elements(0).Impedance, .Angle)
			ComputePercentage(.Force, d.Elements(0).Impedance, .Offset)
			ComputeInverseRoot(.Ratio, .Moment, .Width)
			ComputeInverseRoot(.Angle, .Shear, .Stress)
			ComputeInverseRoot(.Offset, .Axial, .Strain)
		End With

	End Sub

	Private Sub ComputePercentage(ByRef d As Double, ByRef e As Double, ByRef g As Double)

		Dim uqtest As Boolean
		uqtest = _outputEnabled <> 0

		Dim tot As Double
		' g stays missing if either input is missing or their sum is not positive. For example,
		' d=3 and e=1 give 75.
		g = -1.7e+308
		If d <> -1.7e+308 And e <> -1.7e+308 Then
			tot = d + e
			If tot > 0 Then
				g = d / tot * 100
			End If
		End If
	End Sub

	Private Sub ComputeInverseRoot(ByRef d As Double, ByRef e As Double, ByRef g As Double)

		Dim uqtest As Boolean
		uqtest = _outputEnabled <> 0

		Dim temp As Double
		' For example, d=75 gives temp 0.25, so e=4 and g=2. When d is 100 or more, both outputs
		' stay missing.
		e = -1.7e+308
		g = -1.7e+308
		If d <> -1.7e+308 Then
			temp = 1 - (d / 100)
			If temp > 0 Then
				e = 1 / temp
				g = Math.Sqrt(Math.Abs(e))
			End If
		End If
	End Sub

	Private Sub ApplyHeterogeneityCorrection(ByRef d As MetaDataModel.MemberData)


		Dim uqtest As Boolean
		uqtest = _outputEnabled <> 0

		Dim z As Double
		' Any Dimension other than 0 or 1 leaves z at 0, and the weights below are then copied
		' unchanged.
		Select Case _options.Dimension
			Case 0
				z = d.Elements(2).Velocity
			Case 1
				z = d.Elements(0).Velocity
		End Select
		With d.Elements(1)
			Dim ss, zz, tt, cst As Double
			Dim i, t, st As Integer
			Dim rp, u As Double
			.Spacing = d.Elements(0).Spacing
			.Length = d.Elements(0).Length
			.Sequence = d.Elements(0).Sequence
			' Arrays span 0 to Spacing. Slot 0 of Samples is reserved and later holds the total
			' weight.
			ReDim .Spectrum(.Spacing)
			For i = 1 To .Spacing
				.Spectrum(i) = d.Elements(0).Spectrum(i)
			Next
			ReDim .Samples(.Spacing)
			.Samples(0) = 0
			For st = 1 To .Spacing
				If d.Elements(0).Samples(st) > 0 Then
					' The new weight is 1/(1/w + z). For example, w=4 and z=0.25 give 1/0.5 = 2. A
					' non-positive source weight or sum is marked missing.
					.Samples(st) = 1 / d.Elements(0).Samples(st) + z
					If .Samples(st) > 0 Then
						.Samples(st) = 1 / .Samples(st)
					Else
						.Samples(st) = -1.7e+308
					End If
				Else
					.Samples(st) = -1.7e+308
				End If
			Next
			tt = 0
			cst = 0
			ss = 0
			.Area = 0
			For t = 1 To .Spacing
				If .Samples(t) > 0 And .Spectrum(t) <> -1.7e+308 Then
					cst = cst + .Samples(t)
					tt = tt + .Samples(t) * .Spectrum(t)
					.Area = .Area + 1
				End If
			Next
			' Area ends as the count of usable items minus one. Group 0 later divides by it and
			' passes it to the t functions.
			.Area = .Area - 1
			.Samples(0) = cst
			If cst > 0 Then
				' Phase is the weighted mean and Bias is the reciprocal of the total weight. ss
				' sums the weighted squared deviations from Phase.
				.Phase = tt / cst
				.Bias = 1 / cst
				For i = 1 To .Spacing
					If .Samples(i) > 0 And .Spectrum(i) <> -1.7e+308 Then
						ss = ss + .Samples(i) * (.Spectrum(i) - .Phase) ^ 2
					End If
				Next
			Else
				.Phase = -1.7e+308
				.Bias = -1.7e+308
			End If
			zz = Math.Abs(DistributionFunctions.NormalQuantile(.Length / 2))
			' Group 1 uses the normal quantile zz. Group 0 first scales Bias by ss/Area. Any other
			' Group leaves these fields untouched.
			Select Case d.Elements(0).Group
				Case 1
					.Clearance = -1.7e+308
					.Margin = -1.7e+308
					If .Phase <> -1.7e+308 And .Bias > 0 Then
						.Frequency = Math.Sqrt(.Bias)
						If .Frequency > 0 And .Area > 0 Then
							.Clearance = .Phase / .Frequency
							.Margin = 2 * DistributionFunctions.NormalCdf(-Math.Abs(.Clearance))
						End If
						.Loss = .Phase + zz * .Frequency
						.Efficiency = .Phase - zz * .Frequency
						Select Case d.Elements(0).Sequence
							' For Sequence 1 or 2, the log-scale values are kept in Tolerance,
							' Ductility and Damping, while Phase, Loss and Efficiency are
							' exponentiated.
							Case 1, 2
								.Tolerance = .Phase
								.Ductility = .Loss
								.Damping = .Efficiency
								.Phase = Math.Exp(.Phase)
								.Loss = Math.Exp(.Loss)
								.Efficiency = Math.Exp(.Efficiency)
							Case Else
						End Select
					Else
						.Frequency = -1.7e+308
						.Loss = -1.7e+308
						.Efficiency = -1.7e+308
						.Ductility = -1.7e+308
						.Damping = -1.7e+308
					End If
				Case 0
					.Clearance = -1.7e+308
					.Margin = -1.7e+308
					If .Bias <> -1.7e+308 Then
						If .Area > 0 Then
							' For example, Bias 0.5, ss 6 and Area 3 give 1.0.
							.Bias = .Bias * ss / .Area
						Else
							.Bias = -1.7e+308
						End If
					Else
						.Bias = -1.7e+308
					End If
					If .Phase <> -1.7e+308 And .Bias > 0 Then
						.Frequency = Math.Sqrt(.Bias)
						If .Frequency > 0 Then
							.Clearance = .Phase / .Frequency
							.Margin = 2 * DistributionFunctions.StudentTCdf(-Math.Abs(.Clearance), .Area)
						End If
						rp = .Length / 2
						u = DistributionFunctions.ComputeQuantile(rp, .Area)
						u = Math.Abs(u)
						.Loss = .Phase + u * .Frequency
						.Efficiency = .Phase - u * .Frequency
						Select Case d.Elements(0).Sequence
							Case 1, 2
								.Tolerance = .Phase
								.Ductility = .Loss
								.Damping = .Efficiency
								.Phase = Math.Exp(.Phase)
								.Loss = Math.Exp(.Loss)
								.Efficiency = Math.Exp(.Efficiency)
							Case Else
						End Select
					Else
						.Frequency = -1.7e+308
						.Loss = -1.7e+308
						.Efficiency = -1.7e+308
						.Ductility = -1.7e+308
						.Damping = -1.7e+308
					End If
			End Select
		End With

	End Sub
End Class
End Namespace
