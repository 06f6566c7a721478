Imports Reporting


Namespace ZENDEZO
Module OutlierTestsSubs
	Public Sub GrubbsCalc(ByVal HypoType As Integer, ByRef N As Integer, ByRef X1() As Double, ByRef X_ESD As Double, ByRef ESD As Double, ByRef ESDProb As Double, ByRef ISDN As Integer)
		'-------------------------------------------------------------------------------
		' GrubbsCalc
		' This subroutine calculates the test statistic for the Grubbs Outlier Test.
		' HypoType - [In] The type of test: 0=Two-Sided, 1=Left-Sided, 2=Right-Sided.
		' N - [In] The total number of data values.
		' X1 - [In] The array of N values.
		' X_ESD - [Out] The value of largest ESD outlier.
		' ESD - [Out] The t-value (ESD) of the largest ESD outlier.
		' ESDProb - [Out] The probability level of the largest ESD outlier.
		' ISDN - [Out] The index of the largest ESD outlier.
		'-------------------------------------------------------------------------------
		Dim ColSum As Double = 0
		Dim IBase As Integer = 0
		Dim Sum_Squares As Double = 0
		' ESDProb stays 1 when N < 2, all values are equal, or the denominator is zero. The other
		' outputs are then left as passed in.
		ESDProb = 1
		Dim Std_Dev As Double = 0
		Dim M1 As Double = N

        'Mean
        If (N >= 1) Then
            ' Arrays are 1-based here; index 0 is ignored.
            For I = 1 To N

                ColSum += X1(I)

            Next I

            Dim Mean As Double = ColSum / M1

            For I = 1 To N

                Dim PartialN As Double = SpecialFunctions.SafeAdd(X1(I), -Mean)

                Sum_Squares += PartialN * PartialN

            Next I

            'Standard Deviation
            If (N >= 2) Then

                Std_Dev = Math.Sqrt(Math.Abs(Sum_Squares / (M1 - 1.0#)))

            End If
            'Error Check if not 0 or negative
            If (Std_Dev > 0.0#) Then

                Dim Max_X1 As Double = X1(1)
                Dim Min_X1 As Double = X1(1)

                Dim Max_Point As Integer = 1
                Dim Min_Point As Integer = 1

                For I = 1 To N

                    ' Strict comparisons keep the first index among duplicate extremes.
                    If (X1(I) > Max_X1) Then

                        Max_X1 = X1(I)
                        Max_Point = I

                    End If

                    If (X1(I) < Min_X1) Then

                        Min_X1 = X1(I)
                        Min_Point = I

                    End If

                Next I

                Dim T_Value_Max As Double = (Max_X1 - Mean) / Std_Dev
                Dim T_Value_Min As Double = (Mean - Min_X1) / Std_Dev
                Dim Multiplier As Double

                'ESD Data Values and Probabilities
                Select Case HypoType

                    Case 0 'TWO-SIDED

                        ' On a tie, the minimum is reported.
                        If (Math.Abs(T_Value_Max) > Math.Abs(T_Value_Min)) Then
                            ISDN = Max_Point
                            ESD = T_Value_Max
                            X_ESD = Max_X1
                        Else
                            ISDN = Min_Point
                            ESD = Math.Abs(T_Value_Min)
                            X_ESD = Min_X1
                        End If

                        Multiplier = 2.0#

                    Case 1 'LEFT-SIDED

                        ISDN = Min_Point
                        ESD = Math.Abs(T_Value_Min)
                        X_ESD = Min_X1
                        Multiplier = 1.0#

                    Case 2 'RIGHT-SIDED

                        ISDN = Max_Point
                        ESD = T_Value_Max
                        X_ESD = Max_X1
                        Multiplier = 1.0#

                End Select

				' Converts the Grubbs statistic G to a squared t with N-2 degrees of freedom, t² =
				' N(N-2)G² / ((N-1)² - NG²). For example, N=10 and G=2 give 320/41 ≈ 7.80, so t ≈
				' 2.79.
				Dim CriticalT2 As Double = N * (N - 2.0#) * ESD * ESD
				Dim Denominator As Double = (N - 1.0#) * (N - 1.0#) - N * ESD * ESD
				Dim T2_Value As Double = 0.0#

				If (Denominator <> 0.0#) Then

					T2_Value = CriticalT2 / Denominator

					Dim Symbol As Double = Math.Sqrt(Math.Abs(T2_Value))
					Dim Constant As Double = 1.0#
					Dim PartialN As Double = N - 2.0#
					Dim [Partial] As Double = Constant - DistributionFunctions.StudentTCdf(Symbol, PartialN)

                    ' The upper tail is scaled by N over all candidate points, and doubled when
                    ' two-sided. It is then capped at 1.
                    ESDProb = [Partial] * N * Multiplier

                    If (ESDProb > 1.0#) Then

                        ESDProb = 1.0#

                    End If

                End If


            End If

        End If

        'Grubbs Code Ends Here

    End Sub

    Public Sub GrubbsUpdate(ByRef N As Integer, ByRef X1() As Double, ByVal ISDN As Integer)
        ' The copy is needed because ReDim discards X1's contents.
        Dim PData() As Double = X1.Clone()
        Dim IBase As Integer = 0
        ' Keeps indices 1..N-1 for the remaining values; ISDN must lie in 1..N.
        ReDim X1(N - 1)
        IBase = 0
        For I = 1 To N
            If ((I) <> ISDN) Then
                IBase += 1
                X1((IBase)) = PData((I))
            End If
        Next
        N = IBase
    End Sub

End Module
End Namespace
