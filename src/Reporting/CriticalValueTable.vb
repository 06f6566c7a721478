' Supplies the numbers used in normality testing and holds no state of its own. GetCriticalValues
' looks up paired skewness and kurtosis limits for a sample size, interpolating linearly between
' tabulated sizes. ResetOmnibusResult puts sentinel defaults into a NormTestType, and
' ComputeMomentTests then fills it with moment-based statistics, z scores and p-values.
' ComputeShapiroWilkWeights fills shared constant tables and weights in
' GlobalSettings.NormalityTestTypes(0), using EvaluatePolynomial. ComputeWilkPValue reads the
' ACut2 and ACoef2 tables from that same entry, so ComputeShapiroWilkWeights must have run at
' least once before it is called.
Namespace Reporting
Module CriticalValueTable
	''' <summary>
	''' Returns four values through ByRef outputs and never changes sampleSize. Sizes 3 to 20, and
	''' each multiple of 5 up to 100, are exact table rows; 150, 200, 500 and 1000 are also rows;
	''' every other size from 21 to 999 is a straight-line blend of the two rows around it.
	''' </summary>
	Public Sub GetCriticalValues(ByRef sampleSize As Int32, ByRef skew1 As Double, ByRef skew2 As Double, ByRef kurt1 As Double, ByRef kurt2 As Double)
		Dim skewLo1, skewLo2, kurtLo1, kurtLo2, skewHi1, skewHi2, kurtHi1, kurtHi2 As Double
		'Get skewness/kurtosis limits for a given sample size.
		skew1 = 0
		skew2 = 0
		kurt1 = 44
		kurt2 = 50
		Select Case sampleSize
			Case 3
				skew1 = 1.745
				skew2 = 1.758
				kurt1 = 1.999
				kurt2 = 2
			Case 4
				skew1 = 1.93
				skew2 = 1.98
				kurt1 = 2.429
				kurt2 = 2.439
			Case 5
				skew1 = 2.09
				skew2 = 2.15
				kurt1 = 2.753
				kurt2 = 2.782
			Case 6
				skew1 = 2.22
				skew2 = 2.28
				kurt1 = 3.012
				kurt2 = 3.056
			Case 7
				skew1 = 2.33
				skew2 = 2.4
				kurt1 = 3.222
				kurt2 = 3.282
			Case 8
				skew1 = 2.43
				skew2 = 2.5
				kurt1 = 3.399
				kurt2 = 3.471
			Case 9
				skew1 = 2.51
				skew2 = 2.59
				kurt1 = 3.552
				kurt2 = 3.634
			Case 10
				skew1 = 2.59
				skew2 = 2.67
				kurt1 = 3.685
				kurt2 = 3.777
			Case 11
				skew1 = 2.66
				skew2 = 2.74
				kurt1 = 3.8
				kurt2 = 3.903
			Case 12
				skew1 = 2.72
				skew2 = 2.8
				kurt1 = 3.91
				kurt2 = 4.02
			Case 13
				skew1 = 2.78
				skew2 = 2.86
				kurt1 = 4
				kurt2 = 4.12
			Case 14
				skew1 = 2.83
				skew2 = 2.92
				kurt1 = 4.09
				kurt2 = 4.21
			Case 15
				skew1 = 2.88
				skew2 = 2.97
				kurt1 = 4.17
				kurt2 = 4.29
			Case 16
				skew1 = 2.93
				skew2 = 3.01
				kurt1 = 4.24
				kurt2 = 4.37
			Case 17
				skew1 = 2.97
				skew2 = 3.06
				kurt1 = 4.31
				kurt2 = 4.44
			Case 18
				skew1 = 3.01
				skew2 = 3.1
				kurt1 = 4.37
				kurt2 = 4.51
			Case 19
				skew1 = 3.05
				skew2 = 3.14
				kurt1 = 4.43
				kurt2 = 4.57
			Case 20
				skew1 = 3.09
				skew2 = 3.18
				kurt1 = 4.49
				kurt2 = 4.63
			' Each interpolated band takes the rows at both of its ends, and the divisor must
			' equal the gap between them. For example, n = 22 gives skew1 = 3.09 + (3.24 - 3.09) /
			' 5 * 2 = 3.15.
			Case 21 To 24
				skewLo1 = 3.09
				skewLo2 = 3.18
				kurtLo1 = 4.49
				kurtLo2 = 4.63
				skewHi1 = 3.24
				skewHi2 = 3.34
				kurtHi1 = 4.71
				kurtHi2 = 4.87
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 20)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 20)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 20)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 20)
			Case 25
				skew1 = 3.24
				skew2 = 3.34
				kurt1 = 4.71
				kurt2 = 4.87
			Case 26 To 29
				skewLo1 = 3.24
				skewLo2 = 3.34
				kurtLo1 = 4.71
				kurtLo2 = 4.87
				skewHi1 = 3.37
				skewHi2 = 3.47
				kurtHi1 = 4.89
				kurtHi2 = 5.06
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 25)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 25)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 25)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 25)
			Case 30
				skew1 = 3.37
				skew2 = 3.47
				kurt1 = 4.89
				kurt2 = 5.06
			Case 31 To 34
				skewLo1 = 3.37
				skewLo2 = 3.47
				kurtLo1 = 4.89
				kurtLo2 = 5.06
				skewHi1 = 3.48
				skewHi2 = 3.58
				kurtHi1 = 5.04
				kurtHi2 = 5.21
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 30)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 30)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 30)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 30)
			Case 35
				skew1 = 3.48
				skew2 = 3.58
				kurt1 = 5.04
				kurt2 = 5.21
			Case 36 To 39
				skewLo1 = 3.48
				skewLo2 = 3.58
				kurtLo1 = 5.04
				kurtLo2 = 5.21
				skewHi1 = 3.57
				skewHi2 = 3.67
				kurtHi1 = 5.16
				kurtHi2 = 5.34
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 35)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 35)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 35)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 35)
			Case 40
				skew1 = 3.57
				skew2 = 3.67
				kurt1 = 5.16
				kurt2 = 5.34
			Case 41 To 44
				skewLo1 = 3.57
				skewLo2 = 3.67
				kurtLo1 = 5.16
				kurtLo2 = 5.34
				skewHi1 = 3.66
				skewHi2 = 3.75
				kurtHi1 = 5.26
				kurtHi2 = 5.45
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 40)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 40)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 40)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 40)
			Case 45
				skew1 = 3.66
				skew2 = 3.75
				kurt1 = 5.26
				kurt2 = 5.45
			Case 46 To 49
				skewLo1 = 3.66
				skewLo2 = 3.75
				kurtLo1 = 5.26
				kurtLo2 = 5.45
				skewHi1 = 3.73
				skewHi2 = 3.83
				kurtHi1 = 5.35
				kurtHi2 = 5.54
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 45)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 45)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 45)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 45)
			Case 50
				skew1 = 3.73
				skew2 = 3.83
				kurt1 = 5.35
				kurt2 = 5.54
			Case 51 To 54
				skewLo1 = 3.73
				skewLo2 = 3.83
				kurtLo1 = 5.35
				kurtLo2 = 5.54
				skewHi1 = 3.8
				skewHi2 = 3.9
				kurtHi1 = 5.43
				kurtHi2 = 5.63
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 50)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 50)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 50)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 50)
			Case 55
				skew1 = 3.8
				skew2 = 3.9
				kurt1 = 5.43
				kurt2 = 5.63
			Case 56 To 59
				skewLo1 = 3.8
				skewLo2 = 3.9
				kurtLo1 = 5.43
				kurtLo2 = 5.63
				skewHi1 = 3.86
				skewHi2 = 3.96
				kurtHi1 = 5.51
				kurtHi2 = 5.7
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 55)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 55)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 55)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 55)
			Case 60
				skew1 = 3.86
				skew2 = 3.96
				kurt1 = 5.51
				kurt2 = 5.7
			Case 61 To 64
				skewLo1 = 3.86
				skewLo2 = 3.96
				kurtLo1 = 5.51
				kurtLo2 = 5.7
				skewHi1 = 3.91
				skewHi2 = 4.01
				kurtHi1 = 5.57
				kurtHi2 = 5.77
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 60)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 60)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 60)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 60)
			Case 65
				skew1 = 3.91
				skew2 = 4.01
				kurt1 = 5.57
				kurt2 = 5.77
			Case 66 To 69
				skewLo1 = 3.91
				skewLo2 = 4.01
				kurtLo1 = 5.57
				kurtLo2 = 5.77
				skewHi1 = 3.96
				skewHi2 = 4.06
				kurtHi1 = 5.63
				kurtHi2 = 5.83
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 65)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 65)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 65)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 65)
			Case 70
				skew1 = 3.96
				skew2 = 4.06
				kurt1 = 5.63
				kurt2 = 5.83
			Case 71 To 74
				skewLo1 = 3.96
				skewLo2 = 4.06
				kurtLo1 = 5.63
				kurtLo2 = 5.83
				skewHi1 = 4.01
				skewHi2 = 4.11
				kurtHi1 = 5.68
				kurtHi2 = 5.88
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 70)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 70)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 70)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 70)
			Case 75
				skew1 = 4.01
				skew2 = 4.11
				kurt1 = 5.68
				kurt2 = 5.88
			Case 76 To 79
				skewLo1 = 4.01
				skewLo2 = 4.11
				kurtLo1 = 5.68
				kurtLo2 = 5.88
				skewHi1 = 4.05
				skewHi2 = 4.16
				kurtHi1 = 5.73
				kurtHi2 = 5.93
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 75)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 75)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 75)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 75)
			Case 80
				skew1 = 4.05
				skew2 = 4.16
				kurt1 = 5.73
				kurt2 = 5.93
			Case 81 To 84
				skewLo1 = 4.05
				skewLo2 = 4.16
				kurtLo1 = 5.73
				kurtLo2 = 5.93
				skewHi1 = 4.09
				skewHi2 = 4.2
				kurtHi1 = 5.78
				kurtHi2 = 5.98
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 80)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 80)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 80)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 80)
			Case 85
				skew1 = 4.09
				skew2 = 4.2
				kurt1 = 5.78
				kurt2 = 5.98
			Case 86 To 89
				skewLo1 = 4.09
				skewLo2 = 4.2
				kurtLo1 = 5.78
				kurtLo2 = 5.98
				skewHi1 = 4.13
				skewHi2 = 4.24
				kurtHi1 = 5.82
				kurtHi2 = 6.03
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 85)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 85)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 85)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 85)
			Case 90
				skew1 = 4.13
				skew2 = 4.24
				kurt1 = 5.82
				kurt2 = 6.03
			Case 91 To 94
				skewLo1 = 4.13
				skewLo2 = 4.24
				kurtLo1 = 5.82
				kurtLo2 = 6.03
				skewHi1 = 4.17
				skewHi2 = 4.27
				kurtHi1 = 5.86
				kurtHi2 = 6.07
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 90)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 90)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 90)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 90)
			Case 95
				skew1 = 4.17
				skew2 = 4.27
				kurt1 = 5.86
				kurt2 = 6.07
			Case 96 To 99
				skewLo1 = 4.17
				skewLo2 = 4.27
				kurtLo1 = 5.86
				kurtLo2 = 6.07
				skewHi1 = 4.21
				skewHi2 = 4.31
				kurtHi1 = 5.9
				kurtHi2 = 6.11
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 5 * (sampleSize - 95)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 5 * (sampleSize - 95)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 5 * (sampleSize - 95)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 5 * (sampleSize - 95)
			Case 100
				skew1 = 4.21
				skew2 = 4.31
				kurt1 = 5.9
				kurt2 = 6.11
			' From here the tabulated rows are 50 apart, so the divisor becomes 50. For example, n
			' = 120 gives skew1 = 4.21 + 0.27 / 50 * 20 = 4.318.
			Case 101 To 149
				skewLo1 = 4.21
				skewLo2 = 4.31
				kurtLo1 = 5.9
				kurtLo2 = 6.11
				skewHi1 = 4.48
				skewHi2 = 4.59
				kurtHi1 = 6.18
				kurtHi2 = 6.39
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 50 * (sampleSize - 100)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 50 * (sampleSize - 100)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 50 * (sampleSize - 100)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 50 * (sampleSize - 100)
			Case 150
				skew1 = 4.48
				skew2 = 4.59
				kurt1 = 6.18
				kurt2 = 6.39
			Case 151 To 199
				skewLo1 = 4.48
				skewLo2 = 4.59
				kurtLo1 = 6.18
				kurtLo2 = 6.39
				skewHi1 = 4.68
				skewHi2 = 4.78
				kurtHi1 = 6.39
				kurtHi2 = 6.6
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 50 * (sampleSize - 150)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 50 * (sampleSize - 150)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 50 * (sampleSize - 150)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 50 * (sampleSize - 150)
			Case 200
				skew1 = 4.68
				skew2 = 4.78
				kurt1 = 6.39
				kurt2 = 6.6
			' The gap between the rows at 200 and 500 is 300. For example, n = 350 gives skew1 =
			' 4.68 + 0.57 / 300 * 150 = 4.965.
			Case 201 To 499
				skewLo1 = 4.68
				skewLo2 = 4.78
				kurtLo1 = 6.39
				kurtLo2 = 6.6
				skewHi1 = 5.25
				skewHi2 = 5.37
				kurtHi1 = 6.94
				kurtHi2 = 7.15
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 300 * (sampleSize - 200)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 300 * (sampleSize - 200)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 300 * (sampleSize - 200)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 300 * (sampleSize - 200)
			Case 500
				skew1 = 5.25
				skew2 = 5.37
				kurt1 = 6.94
				kurt2 = 7.15
			Case 501 To 999
				skewLo1 = 5.25
				skewLo2 = 5.37
				kurtLo1 = 6.94
				kurtLo2 = 7.15
				skewHi1 = 5.68
				skewHi2 = 5.79
				kurtHi1 = 7.33
				kurtHi2 = 7.54
				skew1 = skewLo1 + (skewHi1 - skewLo1) / 500 * (sampleSize - 500)
				skew2 = skewLo2 + (skewHi2 - skewLo2) / 500 * (sampleSize - 500)
				kurt1 = kurtLo1 + (kurtHi1 - kurtLo1) / 500 * (sampleSize - 500)
				kurt2 = kurtLo2 + (kurtHi2 - kurtLo2) / 500 * (sampleSize - 500)
			Case 1000
				skew1 = 5.68
				skew2 = 5.79
				kurt1 = 7.33
				kurt2 = 7.54
		End Select
	End Sub
	''' <summary>
	''' moments1 feeds the skewness terms (indices 2 and 3), and moments2 feeds the kurtosis terms
	''' (indices 2 to 4, and up to 8 when MaxMoments is at least 8). For sizes of 2 or less, only N
	''' is written and every other field keeps its earlier value.
	''' </summary>
	Public Sub ComputeMomentTests(ByRef sampleSize As Double, ByRef moments1() As Double, ByRef moments2() As Double, ByRef result As NormalityTests.NormTestType)
		Dim b1, yValue, beta2, wSquared, delta, alpha, absZ As Double
		Dim m2Squared, m2Cubed, m2Fourth, temp As Double
		Dim meanB2, varB2, stdB2, sqrtBeta1, aValue As Double
		Dim nPlus1, nMinus1, nMinus2, nMinus3, nPlus3, nPlus5, n7n9 As Double
		'Calculates the statistics involved in normality testing
		result.N = sampleSize
		If sampleSize > 2 Then
			nPlus1 = sampleSize + 1
			nMinus1 = sampleSize - 1
			nMinus2 = sampleSize - 2
			nMinus3 = sampleSize - 3
			nPlus3 = sampleSize + 3
			nPlus5 = sampleSize + 5
			n7n9 = (sampleSize + 7) * (sampleSize + 9)
			' A zero or negative moments1(2) would divide by zero, so in that case all skewness
			' fields are left untouched.
			If moments1(2) > 0 Then
				result.SqrtB1 = moments1(3) / (moments1(2) * Math.Sqrt(moments1(2))) * Math.Sqrt(sampleSize)
				' Skewness = SqrtB1 * sqrt(n(n-1)) / (n-2), which applies the small-sample
				' adjustment to SqrtB1.
				result.Skewness = result.SqrtB1 / nMinus2 * Math.Sqrt(sampleSize * nMinus1)
				' This is D'Agostino's transformation of SqrtB1 into a standard normal Z. wSquared
				' holds W², so its square root gives W for delta, and the last step computes delta
				' * asinh(Y / alpha) in log form.
				If sampleSize >= 8 Then
					yValue = result.SqrtB1 * Math.Sqrt(nPlus1 * nPlus3 / (6 * nMinus2))
					beta2 = 3 * (sampleSize * (sampleSize + 27) - 70) * nPlus1 * nPlus3 / (nMinus2 * nPlus5 * n7n9)
					wSquared = Math.Sqrt(2 * (beta2 - 1)) - 1
					delta = 1 / Math.Sqrt(Math.Log(Math.Sqrt(wSquared)))
					alpha = Math.Sqrt(2 / (wSquared - 1))
					yValue = yValue / alpha
					result.SkewnessB1Z = delta * Math.Log(yValue + Math.Sqrt(yValue * yValue + 1))
					absZ = Math.Abs(result.SkewnessB1Z)
					result.Sb1Prob = DistributionFunctions.NormalCdf(absZ)
					' The two-sided p-value is 2(1 - Phi(|Z|)). For example, |Z| = 1.96 gives
					' about 0.05.
					result.Sb1Prob = 2 * (1 - result.Sb1Prob)
				Else
					' Below 8 the transformation is not applied, and both fields get the sentinel
					' instead.
					result.Sb1Prob = -1.7E+308
					result.SkewnessB1Z = -1.7E+308
				End If
			End If
			' n must exceed 3 because nMinus3 is a divisor below. The guard checks moments1(2),
			' although the divisions that follow use moments2(2).
			If sampleSize > 3 AndAlso moments1(2) > 0 Then
				'Sample kurtosis
				'B2 = m4/m2**2
				'K = B2 - 3*(n-1)/(n+1)
				result.B2 = moments2(4) / (moments2(2) * moments2(2))
				result.Kurtosis = result.B2 - 3 * nMinus1 / nPlus1
				' Combined with the line above, this gives (B2 - 3(n-1)/(n+1)) * (n+1)(n-1) /
				' ((n-2)(n-3)).
				result.Kurtosis = result.Kurtosis / nMinus2 * nPlus1 / nMinus3 * nMinus1
				' b1 is built from SqrtB1 as it stands, which is the earlier value if the skewness
				' block was skipped.
				b1 = result.SqrtB1 * result.SqrtB1
				m2Squared = moments2(2) * moments2(2)
				m2Cubed = m2Squared * moments2(2)
				m2Fourth = m2Cubed * moments2(2)
				' The standard errors need moments2 filled up to index 8. Math.Abs keeps a
				' negative variance estimate from turning Sqrt into NaN.
				If result.MaxMoments >= 8 Then
					temp = moments2(6) / m2Cubed - 6 * result.B2 + 9
					temp = temp + b1 / 4 * (9 * result.B2 + 35) - 3 * moments2(5) * moments2(3) / m2Fourth
					result.SkewnessSE = Math.Sqrt(Math.Abs(temp) / sampleSize)
					temp = moments2(8) / m2Fourth - 4 * moments2(6) / m2Cubed * moments2(4) / m2Squared
					temp = temp + 4 * result.B2 * result.B2 * result.B2 - result.B2 * result.B2 + 16 * b1 * result.B2
					result.KurtosisSE = Math.Sqrt(Math.Abs((temp - 8 * moments2(5) * moments2(3) / m2Fourth + 16 * b1) / sampleSize))
				End If
				' This is the Anscombe–Glynn kurtosis test. B2 is standardised using its mean
				' 3(n-1)/(n+1) and its variance, then mapped to Z through a cube-root
				' transformation driven by aValue.
				If sampleSize >= 9 Then
					meanB2 = 3 * nMinus1 / nPlus1
					varB2 = 24 * sampleSize * nMinus2 / nPlus1 / nPlus1 * nMinus3 / nPlus3 / nPlus5
					stdB2 = (result.B2 - meanB2) / Math.Sqrt(varB2)
					sqrtBeta1 = 6 * (sampleSize * (sampleSize - 5) + 2) / n7n9
					sqrtBeta1 = sqrtBeta1 * Math.Sqrt(6 * nPlus3 * nPlus5 / nMinus2 / sampleSize / nMinus3)
					aValue = 6 + 8 / sqrtBeta1 * (2 / sqrtBeta1 + Math.Sqrt(1 + 4 / (sqrtBeta1 * sqrtBeta1)))
					result.KurtosisB2Z = (1 - 2 / aValue) / (1 + stdB2 * Math.Sqrt(2 / (aValue - 4)))
					' Math.Pow returns NaN for a negative base with a fractional exponent, so the
					' cube root is taken of the absolute value and the sign is put back
					' afterwards.
					result.KurtosisB2Z = Math.Pow(Math.Abs(result.KurtosisB2Z), 0.333333333333333) * Math.Sign(result.KurtosisB2Z)
					result.KurtosisB2Z = (1 - 2 / (9 * aValue) - result.KurtosisB2Z) / Math.Sqrt(2 / (9 * aValue))
					absZ = Math.Abs(result.KurtosisB2Z)
					result.B2prob = DistributionFunctions.NormalCdf(absZ)
					result.B2prob = 2 * (1 - result.B2prob)
					' The omnibus K² adds the squared kurtosis and skewness Z values and is
					' referred to chi-square with 2 degrees of freedom. SkewnessB1Z is whatever
					' the skewness block left there.
					result.OmniK = Math.Pow(result.KurtosisB2Z, 2) + Math.Pow(result.SkewnessB1Z, 2)
					result.OmniProb = 1 - DistributionFunctions.ChiSquareCdf(result.OmniK, 2)
				End If
			End If
			' At n = 8 the skewness Z and its p-value stay computed, yet Skewness, B2prob and
			' OmniProb are still overwritten with the sentinel.
			If sampleSize <= 8 Then
				result.OmniProb = -1.7E+308
				result.B2prob = -1.7E+308
				result.Skewness = -1.7E+308
			End If
		End If
	End Sub
	''' <summary>
	''' Every field except MaxMoments, N, SkewnessB1Z and B2prob gets -1.7E+308, the same sentinel
	''' ComputeMomentTests writes for values it does not compute. With MaxMoments at 4, the
	''' standard-error block in ComputeMomentTests is skipped unless a caller raises it.
	''' </summary>
	Public Sub ResetOmnibusResult(ByRef testResult As NormalityTests.NormTestType)
		'Sets the variables in the normality test structure
		testResult.MaxMoments = 4
		testResult.SkewnessB1Z = 0
		testResult.B2prob = 1
		testResult.B2 = -1.7E+308
		testResult.KurtosisB2Z = -1.7E+308
		testResult.Kurtosis = -1.7E+308
		testResult.KurtosisSE = -1.7E+308
		testResult.N = 0
		testResult.OmniK = -1.7E+308
		testResult.OmniProb = -1.7E+308
		testResult.Sb1Prob = -1.7E+308
		testResult.Skewness = -1.7E+308
		testResult.SkewnessSE = -1.7E+308
		testResult.SqrtB1 = -1.7E+308
	End Sub
	Public Sub ComputeShapiroWilkWeights(ByRef sampleSize As Int32)
		'Procedure prepares for a normality test (Shapiro-Wilks W).
		Dim a1, a2, denom, phi, sum12 As Double
		Dim index, start As Int32
		Dim rsn, rootSum, sumSquares As Double
		'sampleSize is the specific sample size that is being processed
		With GlobalSettings.NormalityTestTypes(0)
			'Has the initial stuff been done?  Do it once...
			If .CInit = 0 Then
				'First, set all constants
				.CInit = 1
				ReDim .C1(6)
				ReDim .C2(6)
				ReDim .C3(4)
				ReDim .C4(4)
				ReDim .C5(4)
				ReDim .C6(3)
				ReDim .C7(2)
				ReDim .C8(2)
				ReDim .C9(2)
				ReDim .G(2)
				.C1(1) = 0
				.C1(2) = 0.221157
				.C1(3) = -0.147981
				.C1(4) = -2.07119
				.C1(5) = 4.434685
				.C1(6) = -2.706056
				.C2(1) = 0
				.C2(2) = 0.042981
				.C2(3) = -0.293762
				.C2(4) = -1.752461
				.C2(5) = 5.682633
				.C2(6) = -3.582633
				.C3(1) = 0.544
				.C3(2) = -0.39978
				.C3(3) = 0.025054
				.C3(4) = -0.0006714
				.C4(1) = 1.3822
				.C4(2) = -0.77857
				.C4(3) = 0.062767
				.C4(4) = -0.0020322
				.C5(1) = -1.5861
				.C5(2) = -0.31082
				.C5(3) = -0.083751
				.C5(4) = 0.0038915
				.C6(1) = -0.4803
				.C6(2) = -0.082676
				.C6(3) = 0.0030302
				.C7(1) = 0.164
				.C7(2) = 0.533
				.C8(1) = 0.1736
				.C8(2) = 0.315
				.C9(1) = 0.256
				.C9(2) = -0.00635
				.G(1) = -2.273
				.G(2) = 0.459
				.Z90 = 1.28155156554461
				.Z95 = 1.64485362695148
				.Z99 = 2.32634787404087
				.Small = 1.0E-19
				'These next two are for Verrill-Johnson approximation
				'   proposed by Royston
				ReDim .ACut2(3)
				.ACut2(1) = 0.2
				.ACut2(2) = 0.34
				.ACut2(3) = 0.6
				ReDim .ACoef2(4, 3)
				.ACoef2(1, 1) = -13.436
				.ACoef2(1, 2) = 101.14
				.ACoef2(1, 3) = -223.73
				.ACoef2(2, 1) = -8.318
				.ACoef2(2, 2) = 42.796
				.ACoef2(2, 3) = -59.938
				.ACoef2(3, 1) = 0.9177
				.ACoef2(3, 2) = -4.279
				.ACoef2(3, 3) = -1.38
				.ACoef2(4, 1) = 1.2937
				.ACoef2(4, 2) = -5.709
				.ACoef2(4, 3) = 0.0186
			End If
			' Weights are rebuilt only when the size differs from the one last cached in .N, so
			' repeated calls with the same size do no work.
			If sampleSize <> .N Then
				.N = sampleSize
				.NDbl = sampleSize
				.LogN = Math.Log(.NDbl)
				' Only indices 1 to N2 (floor of n/2) are filled. For example, n = 7 gives N2 = 3.
				.N2 = CInt(Int(sampleSize / 2))
				ReDim .A(.N)
				If .N = 3 Then
					' For three values, sqrt(0.5) is used directly for the single weight instead
					' of the approximation.
					.A(1) = Math.Sqrt(0.5)
				Else
					denom = .N + 0.25
					sumSquares = 0
					For index = 1 To .N2
						' Normal scores at (i - 0.375) / (n + 0.25). Since i is at most N2, the
						' probability is always below 0.5, so every score here is negative.
						.A(index) = DistributionFunctions.NormalQuantile((index - 0.375) / denom)
						sumSquares = sumSquares + .A(index) * .A(index)
					Next index
					' The sum is doubled because the upper half of the scores mirrors the lower
					' half.
					sumSquares = sumSquares * 2
					rootSum = Math.Sqrt(sumSquares)
					rsn = 1 / Math.Sqrt(.N)
					' The polynomial in 1/sqrt(n) corrects the first weight. Because .A(1) is
					' negative, -.A(1)/rootSum is positive.
					a1 = EvaluatePolynomial(.C1, 6, rsn) - .A(1) / rootSum
					' Above five values the two largest weights are corrected; otherwise only the
					' first one is.
					If .N > 5 Then
						start = 3
						a2 = -.A(2) / rootSum + EvaluatePolynomial(.C2, 6, rsn)
						sum12 = 2 * (.A(1) * .A(1) + .A(2) * .A(2))
						' phi is chosen so that, once the loop below rescales the rest, the full
						' symmetric weight vector has a sum of squares of 1: 2(a1² + a2²) +
						' (sumSquares - sum12)/phi² = 1. Math.Abs keeps the square root defined.
						phi = Math.Sqrt(Math.Abs((sumSquares - sum12) / (1 - 2 * (a1 * a1 + a2 * a2))))
						.A(1) = a1
						.A(2) = a2
					Else
						start = 2
						phi = Math.Sqrt((sumSquares - 2 * .A(1) * .A(1)) / (1 - 2 * a1 * a1))
						.A(1) = a1
					End If
					For index = start To .N2
						' Negating the remaining scores makes them positive, matching the sign of
						' the corrected first weights.
						.A(index) = -.A(index) / phi
					Next index
				End If
			End If
		End With
	End Sub
	''' <summary>
	''' coefficients(1) is the constant term, and higher indices hold rising powers of x, evaluated
	''' in nested form. Only term counts 2, 3, 4 and 6 are handled; any other count returns 0.
	''' </summary>
	Public Function EvaluatePolynomial(ByRef coefficients() As Double, ByRef termCount As Int32, ByRef x As Double) As Double
		Dim result As Double = Nothing
		Dim inner As Double
		If termCount = 2 Then
			result = coefficients(1) + x * coefficients(2)
		ElseIf termCount = 3 Then
			result = coefficients(1) + x * coefficients(2) + x * x * coefficients(3)
		ElseIf termCount = 4 Then
			result = coefficients(1) + x * (coefficients(2) + x * (coefficients(3) + x * coefficients(4)))
		ElseIf termCount = 6 Then
			inner = coefficients(5) + x * coefficients(6)
			inner = coefficients(4) + x * inner
			inner = coefficients(3) + x * inner
			inner = coefficients(2) + x * inner
			result = coefficients(1) + x * inner
		End If
		Return result
	End Function
	Public Function ComputeWilkPValue(ByRef w As Double) As Double
		Dim result As Double = Nothing
		Dim row, index As Int32
		Dim pValue, expo As Double
		' row starts at 4 and drops by one for each cut point that w lies below, giving w >= 0.6 →
		' 4, 0.34 to 0.6 → 3, 0.2 to 0.34 → 2, and below 0.2 → 1.
		row = 4
		index = 1
		Do While index <= 3
			If w < GlobalSettings.NormalityTestTypes(0).ACut2(index) Then row = row - 1
			index = index + 1
		Loop
		' For example, w = 0.5 selects row 3, so expo = 0.9177 + 0.5 * (-4.279 + 0.5 * -1.38) ≈
		' -1.567, and Exp gives about 0.209.
		expo = GlobalSettings.NormalityTestTypes(0).ACoef2(row, 1) + w * (GlobalSettings.NormalityTestTypes(0).ACoef2(row, 2) + w * GlobalSettings.NormalityTestTypes(0).ACoef2(row, 3))
		' A positive exponent would push Exp above 1, so the result is capped at 1.
		If expo <= 0 Then
			pValue = Math.Exp(expo)
		Else
			pValue = 1
		End If
		' For rows 1 and 2 the value is returned as its complement.
		If row < 3 Then pValue = 1 - pValue
		result = pValue
		Return result
	End Function
End Module
End Namespace
