' Computes a set of test statistics for a 2×2 table of counts held in a simulation-parameter
' object, and writes one row of a hypothesis report into a text buffer. ComputeStatistics works on
' a clone of its input and fills slots 1 to 9 of the Z and P arrays with z-statistics, p-values
' and the evaluator's tail-probability results, leaving -1.7E+308 where no value can be formed.
' WriteHypothesisReport does not call ComputeStatistics. It formats the two sample values and a
' difference or ratio, then takes the statistic, p-value and significance label for the given
' method number from the options record. It appends them as one row through
' AutoReportModule.AppendValues.
Namespace Reporting
Partial Module HypothesisReport

    ''' <summary>
    ''' Z and P are redimensioned here, so the caller always gets new arrays with slots 0 to 9; slot
    ''' 0 is never assigned and stays 0.
    ''' </summary>
    Public Sub ComputeStatistics(ByRef CI_Prop As Reporting2.SimulationParams, ByRef Z() As Double, ByRef P() As Double)

        Dim ChiBON As Double
        Dim ChiBOFF As Double
        Dim N1Sum As Double
        Dim N2Sum As Double
        Dim N1MultN2 As Double
        Dim N1MultN2onN1SumN2 As Double
        Dim i As Integer
        Dim x As GroupSequentialModule.Request
        Dim TwelveMethodsCPCopy As Reporting2.SimulationParams
        TwelveMethodsCPCopy = CI_Prop.Clone
        ReDim Z(9)
        ReDim P(9)
        ' Every count read below comes from the clone after UpdateAggregateTotals has run on it,
        ' not from CI_Prop directly.
        Evaluator.UpdateAggregateTotals(TwelveMethodsCPCopy)
        ' This is the not-computed sentinel: if any of the four counts is zero or negative, the If
        ' below is skipped and slots 1 to 9 keep this value.
        For i = 1 To 9
            Z(i) = -1.7E+308
            P(i) = -1.7E+308
        Next i
        If TwelveMethodsCPCopy.ParamValue21 > 0 And TwelveMethodsCPCopy.ParamValue22 > 0 And TwelveMethodsCPCopy.ParamValue20 > 0 And TwelveMethodsCPCopy.ParamValue23 > 0 Then
            ' With a=ParamValue20, b=21, c=22 and d=23 this is ln(ad/(bc)); for example, a=20,
            ' b=5, c=10, d=10 gives ln(200/50) = ln 4 ≈ 1.386.
            ChiBON = Math.Log(Math.Abs((TwelveMethodsCPCopy.ParamValue20 * TwelveMethodsCPCopy.ParamValue23) / (TwelveMethodsCPCopy.ParamValue21 * TwelveMethodsCPCopy.ParamValue22)))
            ' This is sqrt(1/a+1/b+1/c+1/d); the example gives sqrt(0.05+0.2+0.1+0.1) = sqrt(0.45)
            ' ≈ 0.671, so Z(1) ≈ 2.07.
            ChiBOFF = Math.Sqrt(Math.Abs(1 / TwelveMethodsCPCopy.ParamValue20 + 1 / TwelveMethodsCPCopy.ParamValue21 + 1 / TwelveMethodsCPCopy.ParamValue22 + 1 / TwelveMethodsCPCopy.ParamValue23))
            If ChiBOFF > 0 Then
                Z(1) = ChiBON / ChiBOFF
                ' Slot 1 is two-sided, slot 2 is the lower tail Φ(Z) and slot 3 is the upper tail,
                ' and all three share the same Z.
                P(1) = 2 * DistributionFunctions.NormalCdf((-Math.Abs(Z(1))))
                Z(2) = Z(1)
                Z(3) = Z(1)
                P(2) = DistributionFunctions.NormalCdf(Z(2))
                P(3) = 1 - P(2)
            End If
            N1Sum = TwelveMethodsCPCopy.ParamValue20 + TwelveMethodsCPCopy.ParamValue23
            N2Sum = TwelveMethodsCPCopy.ParamValue21 + TwelveMethodsCPCopy.ParamValue22
            N1MultN2 = TwelveMethodsCPCopy.ParamValue20 * TwelveMethodsCPCopy.ParamValue23
            N1MultN2onN1SumN2 = TwelveMethodsCPCopy.ParamValue21 * TwelveMethodsCPCopy.ParamValue22
            ' The terms are (a+d)/(2ad) + ((a+d)bc+(b+c)ad)/(2ad·bc) + (b+c)/(2bc), which reduces
            ' to 1/a+1/b+1/c+1/d; the example gives 0.075+0.225+0.15 = 0.45, so Z(4..6) match
            ' Z(1..3) up to rounding.
            ChiBOFF = N1Sum / (2 * N1MultN2) + (N1Sum * N1MultN2onN1SumN2 + N2Sum * N1MultN2) / (2 * N1MultN2 * N1MultN2onN1SumN2) + _
                        N2Sum * N1MultN2onN1SumN2 / (2 * N1MultN2onN1SumN2 * N1MultN2onN1SumN2)
            ChiBOFF = Math.Sqrt(Math.Abs(ChiBOFF))
            ' No zero check is needed because the enclosing If guarantees positive counts, which
            ' makes ChiBOFF positive.
            Z(4) = ChiBON / ChiBOFF
            P(4) = 2 * DistributionFunctions.NormalCdf((-Math.Abs(Z(4))))
            Z(5) = Z(4)
            Z(6) = Z(4)
            P(5) = DistributionFunctions.NormalCdf(Z(5))
            P(6) = 1 - P(5)
            Dim N11a, N12a, N2Ia, N2IIa As Double
            ' Int rounds down, so a fractional count such as 10.7 enters the evaluator's table as
            ' 10.
            N11a = Int(TwelveMethodsCPCopy.ParamValue20)
            N12a = Int(TwelveMethodsCPCopy.ParamValue22)
            N2Ia = Int(TwelveMethodsCPCopy.ParamValue21)
            N2IIa = Int(TwelveMethodsCPCopy.ParamValue23)
            ' x gets the table's margins: first row total a+b, second row total c+d, first column
            ' total a+c, and the cell a itself.
            x.Damping = N11a + N2Ia
            x.Inertia = N12a + N2IIa
            x.Pivot2 = N11a + N12a
            x.Resonance = N11a
            ' The two evaluator calls differ only in Phases (0, then 1), and the Stiffness read
            ' after each call becomes P(7) and P(8).
            x.Phases = 0
            x.Elasticity = 1
            Evaluator.ComputeTailProbability(x)
            Z(7) = N11a
            P(7) = x.Stiffness
            x.Phases = 1
            x.Elasticity = 1
            Evaluator.ComputeTailProbability(x)
            Z(8) = N11a
            P(8) = x.Stiffness
            ' Slots 7, 8 and 9 all report the integer cell count a as their statistic.
            Z(9) = N11a
            P(9) = 2 * SpecialFunctions.CountCombinations(P(7), P(8))
            ' P(9) is twice the value CountCombinations forms from P(7) and P(8), clipped at 1 so
            ' it stays within the probability range.
            If P(9) > 1 Then P(9) = 1
        End If
    End Sub

    ''' <summary>
    ''' Front(1) and Front(2) hold the formatted sample values and Front(3) holds the derived
    ''' comparison; Front(0) is never filled.
    ''' </summary>
    Public Sub WriteHypothesisReport(ByRef Buffer As String, Method As Integer, ByVal OutputType As Integer, ByRef Overview As LogLinearModels.AnalysisOptions, ByRef SaveResult As Reporting2.HeType)
        Dim S1 As String = ""
        Dim Front(3) As Object
        Dim TS2, TS3, TS As Double
        Front(1) = ListSamples.FormatNumberValue(Overview.N1S, Overview.DiffKomma)
        Front(2) = ListSamples.FormatNumberValue(Overview.N2S, Overview.DiffKomma)
        ' A Method that appears in none of these lists leaves S1 empty.
        Select Case Method
            Case 1, 2, 3, 6, 7, 8, 13, 14, 15, 24, 25, 26, 27, 28, 29,
                 33, 34, 37, 38, 41, 42, 45, 49, 50, 51, 52, 53, 54, 55,
                 56, 57, 58, 59, 60, 73, 74, 81, 82, 83, 84, 85, 86, 133,
                 134, 137, 138, 150, 151, 153, 154, 156, 157, 159, 160,
                 183, 184, 185, 186
                S1 = StringTable.ReadString(205124)
            Case 4, 5, 9
                S1 = StringTable.ReadString(1305669)
            Case -100, -101, -102, 16, 17, 18, 19, 20, 30, 31, 32
                S1 = StringTable.ReadString(317041)
            Case 21, 22, 23, 35, 36, 39, 40, 43, 44, 47, 61, 62, 63, 64,
                 65, 66, 67, 68, 69, 70, 71, 72, 75, 76, 91, 92, 93, 94,
                 95, 96, 135, 136, 139, 140, 161, 162, 163, 164, 165, 166,
                 167, 168, 193, 194, 195, 196
                S1 = StringTable.ReadString(1305696)
        End Select
        ' Only OutputType 0, 1 and 2 set Front(3); any other value leaves it Nothing.
        Select Case OutputType
            Case 0
                TS3 = -1.7E+308
                ' For example, N1S=6 and N2S=3 give a difference of 3, while a negative input
                ' keeps the sentinel.
                If Overview.N1S >= 0 And Overview.N2S >= 0 Then TS3 = Overview.N1S - Overview.N2S
                Front(3) = ListSamples.FormatNumberValue(TS3, Overview.DiffKomma)
            Case 1
                TS2 = -1.7E+308
                ' N2S must be strictly positive, so N1S=6 and N2S=3 give 2, and N2S=0 keeps the
                ' sentinel instead of dividing by zero.
                If Overview.N1S >= 0 And Overview.N2S > 0 Then TS2 = (Overview.N1S) / (Overview.N2S)
                Front(3) = ListSamples.FormatNumberValue(TS2, Overview.RatioKomma)
            Case 2
                TS = -1.7E+308
                ' This is the product of X1 and X2 over the product of N1 and N2; for example, 2,
                ' 3, 4 and 6 give 6/24 = 0.25.
                If Overview.N2 > 0 And Overview.N1 > 0 Then TS = (Overview.X1 * Overview.X2) / (Overview.N2 * Overview.N1)
                Front(3) = ListSamples.FormatNumberValue(TS, Overview.RatioKomma)
        End Select
        Dim TC As String = ""
        Dim p_gt, p_gt1 As String
        p_gt = ""
        p_gt1 = ""
        ' Because this Select is separate from the first one, methods 45, 73 and 74 reach the
        ' three-pair case below even though they also appear in the first list.
        Select Case Method
            Case -100
                Dim TC1 As String = ""
                Dim Der As String = StringTable.ReadString(202321)
                Dim Nicht As String = StringTable.ReadString(202328) 'nicht signifikant
                TC = ""
                Dim GRENZWERT As Double = -1.7E+308
                If Overview.d_ci.d >= 0 And Overview.d_ci.Alpha >= 0 Then GRENZWERT = Overview.d_ci.d - Overview.d_ci.Alpha
                ' When GTYPE is 1, TC, p_gt and p_gt1 stay empty and the row is still appended.
                If Overview.d_ci.GTYPE <> 1 Then
                    AssignBoundLabels(0, Overview.d_ci.CI1, Overview.Alpha, Overview.Komma, Overview.ProbKomma, TC1, Der, Nicht, TC, p_gt, p_gt1)
                    ' TC is assigned after the call, so the cell always shows the formatted CI1;
                    ' p_gt and p_gt1 keep whatever AssignBoundLabels left in them.
                    TC = ListSamples.FormatNumberValue(Overview.d_ci.CI1, Overview.Komma)
                End If
                AutoReportModule.AppendValues(Buffer, 0, Front(1), 0, Front(2), 0, Front(3), 0, TC, 0, p_gt, 0, p_gt1, 0, SaveResult, "", 0)
            Case -101
                Dim TC1 As String = ""
                Dim Der As String = StringTable.ReadString(202321)
                Dim Nicht As String = StringTable.ReadString(202328) 'nicht signifikant
                TC = ""
                Dim GRENZWERT As Double = -1.7E+308
                If Overview.d_ci.d >= 0 And Overview.d_ci.Alpha >= 0 Then GRENZWERT = Overview.d_ci.d - Overview.d_ci.Alpha
                If Overview.d_ci.GTYPE <> 1 Then
                    AssignBoundLabels(0, Overview.d_ci.CU1, Overview.Alpha, Overview.Komma, Overview.ProbKomma, TC1, Der, Nicht, TC, p_gt, p_gt1)
                    TC = ListSamples.FormatNumberValue(Overview.d_ci.CU1, Overview.Komma)
                End If
                AutoReportModule.AppendValues(Buffer, 0, Front(1), 0, Front(2), 0, Front(3), 0, TC, 0, p_gt, 0, p_gt1, 0, SaveResult, "", 0)
            Case -102
                Dim TC1 As String = ""
                Dim Der As String = StringTable.ReadString(202321)
                Dim Nicht As String = StringTable.ReadString(202328) 'nicht signifikant
                TC = ""
                Dim GRENZWERT As Double = -1.7E+308
                If Overview.d_ci.d >= 0 And Overview.d_ci.Alpha >= 0 Then GRENZWERT = Overview.d_ci.d - Overview.d_ci.Alpha
                If Overview.d_ci.GTYPE <> 1 Then
                    AssignBoundLabels(0, Overview.d_ci.CL1, Overview.Alpha, Overview.Komma, Overview.ProbKomma, TC1, Der, Nicht, TC, p_gt, p_gt1)
                    TC = ListSamples.FormatNumberValue(Overview.d_ci.CL1, Overview.Komma)
                End If
                AutoReportModule.AppendValues(Buffer, 0, Front(1), 0, Front(2), 0, Front(3), 0, TC, 0, p_gt, 0, p_gt1, 0, SaveResult, "", 0)
            Case 45, 46, 47, 48, 73, 74, 75, 76, 77, 78, 79, 80, 87, 88, 89, 90
                p_gt1 = ""
                Dim TSt2 As String = ""
                Dim Der2 As String = ""
                Dim TSt As String = ""
                Dim DerS As String = ""
                Dim pSignifikantes As String = ""
                Dim ProbStrr As String = ""
                Dim pStrr As String = ""
                ' Each pair is formatted only when its probability is strictly positive and its
                ' statistic is not the sentinel; otherwise its cells stay empty strings.
                If Overview.cp(Method).Prob1 > 0 And Overview.cp(Method).TS1 <> -1.7E+308 Then
                    TSt2 = ListSamples.FormatNumberValue(Overview.cp(Method).TS1, Overview.Komma)
                    DerS = ListSamples.FormatNumberValue(Overview.cp(Method).Prob1, Overview.ProbKomma)
                End If
                If Overview.cp(Method).Prob2 > 0 And Overview.cp(Method).TS2 <> -1.7E+308 Then
                    TSt = ListSamples.FormatNumberValue(Overview.cp(Method).TS2, Overview.Komma)
                    ProbStrr = ListSamples.FormatNumberValue(Overview.cp(Method).Prob2, Overview.ProbKomma)
                End If
                If Overview.cp(Method).Prob > 0 And Overview.cp(Method).Ts <> -1.7E+308 Then
                    Der2 = ListSamples.FormatNumberValue(Overview.cp(Method).Ts, Overview.Komma)
                    pSignifikantes = ListSamples.FormatNumberValue(Overview.cp(Method).Prob, Overview.ProbKomma)
                    ' A probability at or below Alpha gets string 202321 and a larger one gets
                    ' 202328, the "nicht signifikant" entry; for example, Prob 0.05 with Alpha
                    ' 0.05 counts as significant.
                    If Overview.cp(Method).Prob <= Overview.Alpha Then
                        p_gt1 = StringTable.ReadString(202321)
                    Else
                        p_gt1 = StringTable.ReadString(202328)
                    End If
                End If
                ' Unlike the other cases, this row starts at Front(3) and leaves out the two
                ' sample values.
                AutoReportModule.AppendValues(Buffer, 0, Front(3), 0, TSt2, 0, DerS, 0, TSt, 0, ProbStrr, 0, pSignifikantes, 0, p_gt1, 0, SaveResult, "", 0)
            Case Else
                ' Unlike the three-pair case, a probability of exactly 0 passes this test because
                ' it uses >= 0.
                If Overview.cp(Method).Prob >= 0 And Overview.cp(Method).Ts <> -1.7E+308 Then
                    TC = ListSamples.FormatNumberValue(Overview.cp(Method).Ts, Overview.Komma)
                    p_gt = ListSamples.FormatNumberValue(Overview.cp(Method).Prob, Overview.ProbKomma)
                    If Overview.cp(Method).Prob <= Overview.Alpha Then
                        p_gt1 = StringTable.ReadString(202321)
                    Else
                        p_gt1 = StringTable.ReadString(202328)
                    End If
                End If
                AutoReportModule.AppendValues(Buffer, 0, Front(1), 0, Front(2), 0, Front(3), 0, TC, 0, p_gt, 0, p_gt1, 0, SaveResult, "", 0)
        End Select
    End Sub

End Module
End Namespace
