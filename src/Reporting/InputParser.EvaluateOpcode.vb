' Applies one operator or built-in function to an evaluation stack held in g_fAns, whose depth is
' X, and writes the result back onto that stack. The opcode is the position of the first letter of
' the current function name g_sFN(iFN) within GlobalSettings.ActiveSheetName, so the order of
' characters in that string fixes the numbering. Fixed-arity cases hand X and the operand slots to
' the Pop helpers, test iVersion, and store one result at g_fAns(X - 1). List cases instead read a
' count from sToken and walk X down themselves. The value -1.7E+308 acts throughout as a missing
' marker: aggregates skip it, and failed date or power computations return it.
Namespace Reporting
    Partial Module InputParser
    ''' <summary>
    ''' Every parameter is ByRef, so changes to X, g_fAns, g_sAns, g_Cumul and the v1 to v4 slots
    ''' reach the caller. Each Case returns directly, and there is no Case Else, so an unmatched
    ''' opcode changes nothing. dA is a fresh local starting at 0 on each call. The comparison cases
    ''' never hand dA to a helper, so when their type test fails they store 0.
    ''' </summary>
    Public Sub EvaluateOpcode(ByRef NMissions As Integer, ByRef v1 As Object, ByRef v2 As Object, ByRef v3 As Object, ByRef v4 As Object, ByRef iVersion As Integer, ByRef iFN As Integer, ByRef g_sFN() As String, ByRef g_fAns() As Object, ByRef X As Integer, ByRef sToken As String, ByRef g_sAns As String, ByRef g_Cumul() As Double, ByRef iCumul As Integer)

        Dim n As Integer
        Dim Mean As Double
        Dim K1 As Integer
        Dim S, T, d, v5 As Double
        Dim dDay As Double
        Dim dHour As Double
        Dim iLen, iStart As Integer
        Dim dJulian As Double
        Dim nLen As Integer
        Dim dMinute, dMonth As Double
        Dim X1, N1 As Integer
        Dim sType As Integer
        ' InStr returns the 1-based position of the first match, or 0 when the letter is absent,
        ' and 0 matches no Case. Only the first occurrence is found, so a letter that appears
        ' twice in the sheet name can only ever select the lower position.
        Dim Pos As Integer = InStr(GlobalSettings.ActiveSheetName, Left(g_sFN(iFN), 1))
        Dim iCum As Integer
        Dim sPre, sNum, sText As String
        Dim dSecond, SumSq, SDev, Dev, Sum As Double
        Dim i1 As Integer
        Dim dA As Double
        Dim dMax, dMin As Double
        Dim sTemp As String
        Dim dYear As Double
        Dim dValues() As Double
        Dim _date As Date

        ' Cases are keyed by position and are not in numeric order. For example, 33, 84, 19 and 18
        ' sit together. The PeriodValue cases near the end map positions 83, 81, 85, 80, 17 and 82
        ' to the selectors 1 through 6 in that order.
        Select Case Pos

            ' Positions 1, 2 and 32 are accepted but leave the stack and g_sAns unchanged.
            Case 1, 2, 32
                Return

            Case 3 ' equal
                ' A binary operation needs two entries, and X - 2 < 0 means fewer than two. In
                ' that case message 543 is posted to g_sAns and the stack is left as it was. The
                ' same guard recurs with 1, 3 or 4 for operations of other arity.
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                ' CoerceOperandPair reports a type code in sType. Only code 0 is compared by
                ' value, and code 2 is counted as equal without any comparison.
                CoerceOperandPair(X, v1, v2, g_fAns, sType)
                If sType = 0 Then
                    ' VB converts True to -1 and False to 0, so Abs(CInt(...)) yields 1 or 0. For
                    ' example, v1 = 3 and v2 = 3 give -1, then 1.
                    dA = Math.Abs(CInt(v1 = v2))
                ElseIf sType = 2 Then
                    dA = 1
                End If
                ' The result replaces slot X - 1, using X as it stands after CoerceOperandPair
                ' returns. Any sType other than 0 or 2 stores 0.
                g_fAns(X - 1) = dA

                Return
            Case 4
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                CoerceOperandPair(X, v1, v2, g_fAns, sType)
                If sType = 0 Then
                    ' The test is v2 < v1. Any sType other than 0 leaves dA at 0.
                    dA = Math.Abs(CInt(v2 < v1))
                End If
                g_fAns(X - 1) = dA

                Return


            Case 5
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                CoerceOperandPair(X, v1, v2, g_fAns, sType)
                If sType = 0 Then
                    ' Mirror of the previous case, testing v2 > v1 and giving 0 for any non-zero
                    ' sType.
                    dA = Math.Abs(CInt(v2 > v1))
                End If

                g_fAns(X - 1) = dA
                Return

            Case 6
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                ' PopTwoNumericOperands receives S, T and dA. Below, T is used as the base and S
                ' as the exponent, and when iVersion is 1 dA keeps whatever the helper left.
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)

                If iVersion <> 1 Then
                    Try
                        dA = Math.Pow(T, S)
                        ' Math.Pow returns NaN for a negative base with a fractional exponent, for
                        ' example (-8)^(1/3), and Infinity on overflow, for example 10^400. Both
                        ' become the missing marker, as does any exception.
                        If Double.IsNaN(dA) Or Double.IsInfinity(dA) Then dA = -1.7E+308
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA

                Return

            Case 7
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion <> 1 Then ' multiply
                    If S = 0 Or T = 0 Then
                        dA = 0
                    ElseIf Math.Log(Math.Abs(S)) + Math.Log(Math.Abs(T)) <= 705 Then
                        dA = S * T
                    End If
                End If
                g_fAns(X - 1) = dA
                Return

            Case 8
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)

                ' T is the dividend and S the divisor, and S = 0 skips the division entirely. A
                ' zero dividend gives 0. The log difference bounds |T/S| the same way as the
                ' product check: T = 1e300 with S = 1e-10 gives about 713 and is skipped.
                If iVersion <> 1 And S <> 0 Then ' divide
                    If T = 0 Then
                        dA = 0
                    ElseIf Math.Log(Math.Abs(T)) - Math.Log(Math.Abs(S)) <= 705 Then
                        dA = T / S
                    End If
                End If
                g_fAns(X - 1) = dA
                Return

            Case 9
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Cases 9 and 10 run the same code, passing S and T to
                ' SpecialFunctions.CombineNumbers only when iVersion is 0.
                If iVersion = 0 Then dA = SpecialFunctions.CombineNumbers(S, T)
                g_fAns(X - 1) = dA
                Return
            Case 10
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 Then dA = SpecialFunctions.CombineNumbers(S, T)
                g_fAns(X - 1) = dA
                Return
            Case 11
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)

                If iVersion <> 1 And S <> 0 Then ' integer divide
                    If T = 0 Then
                        dA = 0
                    ElseIf Math.Log(Math.Abs(T)) - Math.Log(Math.Abs(S)) <= 705 AndAlso CLng(S) <> 0 Then
                        dA = CLng(T) \ CLng(S)
                    End If
                End If
                g_fAns(X - 1) = dA
                Return
            Case 12
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Mod applies only when both magnitudes are under 32000 and |S| is at least 1. The
                ' result takes the sign of T: -7 Mod 3 is -1, and 7.5 Mod 2 is 1.5.
                If iVersion = 0 And Math.Abs(S) < 32000 And Math.Abs(T) < 32000 And Math.Abs(S) >= 1 Then dA = T Mod S
                g_fAns(X - 1) = dA
                Return


            Case 13
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' The natural log is taken only for positive S. Zero or negative input keeps the
                ' helper's dA.
                If iVersion = 0 And S > 0 Then dA = Math.Log(S)
                g_fAns(X - 1) = dA
                Return

            Case 14
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = Math.Abs(S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 15
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Math.Exp(705) is about 1e306, so inputs above 705 are skipped rather than
                ' overflowing to Infinity. Very negative inputs simply give values near 0.
                If iVersion = 0 And S <= 705 Then dA = Math.Exp(S)

                g_fAns(X - 1) = dA
                Return

            Case 33
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = Math.Sin(S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 84
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = Math.Cos(S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 19
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = Math.Tan(S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 18
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = Math.Atan(S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 20
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Negative input is skipped rather than producing NaN.
                If iVersion = 0 AndAlso S >= 0 Then dA = Math.Sqrt(S)
                g_fAns(X - 1) = dA
                Return

            Case 21
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = Math.Sign(S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 22
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    ' Truncates toward zero, so -2.7 becomes -2, whereas Int would give -3.
                    dA = Fix(S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 23
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                CoerceOperandPair(X, v1, v2, g_fAns, sType)
                ' Case 23 tests v2 <= v1, and case 24 below tests v2 >= v1, each yielding 1 or 0
                ' when sType is 0.
                If sType = 0 Then dA = Math.Abs(CInt(v2 <= v1))
                g_fAns(X - 1) = dA
                Return


            Case 24
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                CoerceOperandPair(X, v1, v2, g_fAns, sType)
                If sType = 0 Then dA = Math.Abs(CInt(v2 >= v1))
                g_fAns(X - 1) = dA
                Return
            Case 25
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                CoerceOperandPair(X, v1, v2, g_fAns, sType)
                If sType = 0 Then
                    ' For inequality, sType 1 counts as unequal without comparing, just as sType 2
                    ' counts as equal in case 3.
                    dA = Math.Abs(CInt(v2 <> v1))
                ElseIf sType = 1 Then
                    dA = 1
                End If
                g_fAns(X - 1) = dA
                Return


            Case 26
                ' The number of entries consumed is the number after the first character of
                ' sToken, plus one, rounded by CInt. For example, a tail parsing as 2 consumes
                ' three entries. sToken needs at least one character, because Right with a
                ' negative length throws. The caller must ensure X is at least that count, since
                ' no depth check is made here.
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                Sum = 0
                ' Each pass moves X down one slot. Non-numeric entries and the missing marker are
                ' skipped, so a list with nothing usable sums to 0 rather than to the marker.
                While n > 0
                    X = X - 1
                    If IsNumeric(g_fAns(X)) Then
                        If g_fAns(X) <> -1.7E+308 Then
                            Sum = Sum + g_fAns(X)
                        End If
                    End If
                    n = n - 1
                End While
                ' The total goes into the lowest consumed slot, and X ends just above it, so the
                ' stack shrinks by count - 1. For example, X = 5 with three entries reads slots 4,
                ' 3 and 2, writes slot 2 and leaves X = 3. The other list cases end the same way.
                g_fAns(X) = Sum
                X = X + 1

                Return

            Case 27 ' mean
                ' Uses the same consumption rule as the sum. K1 counts only the values actually
                ' added, so skipped entries do not enlarge the divisor.
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                Sum = 0 : K1 = 0
                While n > 0
                    X = X - 1
                    If IsNumeric(g_fAns(X)) Then
                        If g_fAns(X) <> -1.7E+308 Then
                            Sum = Sum + g_fAns(X)
                            K1 = K1 + 1
                        End If
                    End If
                    n = n - 1
                End While
                ' With no usable entries the mean is the missing marker. For example, the entries
                ' 2, marker, 4 give Sum 6 and K1 2, so the mean is 3.
                Mean = -1.7E+308
                If K1 > 0 Then Mean = Sum / K1
                g_fAns(X) = Mean

                X = X + 1
                Return

            Case 109 ' median
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                K1 = 0
                ' dValues is sized n + 1 and filled from index 1, leaving index 0 unused. The
                ' ReDim Preserve below trims it to indices 0 to K1, keeping values 1 to K1.
                ReDim dValues(n)
                While n > 0
                    X = X - 1
                    If IsNumeric(g_fAns(X)) Then
                        If g_fAns(X) <> -1.7E+308 Then
                            K1 = K1 + 1
                            dValues(K1) = CDbl(g_fAns(X))
                        End If
                    End If
                    n = n - 1
                End While
                ReDim Preserve dValues(K1)
                If K1 > 0 Then
                    ' Both the sort and the 0.5 interpolated percentile receive K1, so they see
                    ' only the filled part. When nothing usable was found, the marker is stored
                    ' instead.
                    ArraySorter.SortLeadingDoubles(K1, dValues)
                    g_fAns(X) = StatisticsCalc.InterpolatedPercentile(1, 0.5, K1, dValues)
                Else
                    g_fAns(X) = -1.7E+308
                End If
                X = X + 1
                Return

            Case 28 ' count
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                K1 = 0
                While n > 0
                    X = X - 1
                    If IsNumeric(g_fAns(X)) Then
                        If g_fAns(X) <> -1.7E+308 Then
                            K1 = K1 + 1
                        End If
                    End If
                    n = n - 1
                End While
                ' The count is stored as an Integer in the stack slot. Text entries and marker
                ' entries are not counted.
                g_fAns(X) = K1

                X = X + 1
                Return

            Case 29 ' max
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                ' dMax starts at the marker value, so it remains the marker when no usable entry
                ' is found, and that becomes the empty result.
                dMax = -1.7E+308
                While n > 0
                    X = X - 1
                    v1 = g_fAns(X)
                    ' Non-numeric entries are turned into the marker, so the single test below
                    ' skips both kinds.
                    If Not IsNumeric(v1) Then v1 = -1.7E+308
                    If v1 <> -1.7E+308 Then
                        If v1 > dMax Then dMax = CDbl(v1)
                    End If
                    n = n - 1
                End While
                g_fAns(X) = dMax
                X = X + 1
                Return

            Case 30 ' min
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                ' dMin starts at +1.7E+308, so the check after the loop can tell that nothing was
                ' found and swap in the marker. A genuine value of exactly 1.7E+308 is reported as
                ' the marker too.
                dMin = 1.7E+308
                While n > 0
                    X = X - 1
                    v1 = g_fAns(X)
                    If Not IsNumeric(v1) Then v1 = -1.7E+308
                    If v1 <> -1.7E+308 Then
                        If v1 < dMin Then dMin = CDbl(v1)
                    End If
                    n = n - 1
                End While
                If dMin = 1.7E+308 Then dMin = -1.7E+308
                g_fAns(X) = dMin
                X = X + 1
                Return


            Case 31 ' sdev
                ' Makes two passes over the same slots: the first finds the mean, and the second
                ' sums squared deviations from it. n and X are saved in n2x and X1 so the second
                ' pass can walk the identical range.
                n = CInt(SpecialFunctions.ParseDouble(Right(sToken, Len(sToken) - 1)) + 1)
                ' mean first
                SumSq = 0 : Sum = 0 : K1 = 0
                Dim n2x As Integer
                n2x = n
                X1 = X
                While n > 0
                    X = X - 1
                    If IsNumeric(g_fAns(X)) Then
                        If g_fAns(X) <> -1.7E+308 Then
                            Sum = Sum + g_fAns(X)
                            K1 = K1 + 1
                        End If
                    End If
                    n = n - 1
                End While
                Mean = -1.7E+308
                If K1 > 0 Then Mean = Sum / K1
                ' sum of squares
                SDev = -1.7E+308
                If K1 >= 2 Then
                    n = n2x : X = X1
                    While n > 0
                        X = X - 1
                        If IsNumeric(g_fAns(X)) Then
                            If g_fAns(X) <> -1.7E+308 Then
                                Dev = g_fAns(X) - Mean
                                SumSq = SumSq + Dev * Dev
                            End If
                        End If
                        n = n - 1
                    End While
                    ' Divides by K1 - 1, the sample form. For example, 2, 4, 6 gives mean 4 and
                    ' SumSq 8, then 8 / 2 = 4, and the result is 2. Fewer than two values leaves
                    ' the marker, with X already at the bottom slot from the first pass.
                    SDev = SumSq / (K1 - 1)
                    If SDev > 0 Then SDev = Math.Sqrt(SDev)
                End If
                g_fAns(X) = SDev

                X = X + 1
                Return


            Case 16
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    ' Computes the arcsine through asin(S) = atan(S / sqrt(1 - S*S)), which holds
                    ' strictly inside (-1, 1). For example, S = 0.5 gives atan(0.57735), about
                    ' 0.5236. The endpoints get the half-pi constants directly because the formula
                    ' would divide by zero, and |S| > 1 keeps the helper's dA.
                    If S > -1 And S < 1 Then
                        If S = 0 Then
                            dA = 0
                        Else
                            dA = Math.Atan(S / Math.Sqrt(1 - S * S))
                        End If
                    ElseIf S = -1 Then
                        dA = -1.57079632679489#
                    ElseIf S = 1 Then
                        dA = 1.57079632679489#
                    End If
                End If
                g_fAns(X - 1) = dA
                Return
            Case 34
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Gives the base-10 log by change of base; for example, S = 1000 gives 3, up to
                ' rounding.
                If iVersion = 0 And S > 0 Then dA = Math.Log(S) / Math.Log(10)
                g_fAns(X - 1) = dA
                Return

            Case 35
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Gives the log-odds, defined only on (0, 1); for example, S = 0.75 gives ln 3,
                ' about 1.0986.
                If iVersion = 0 AndAlso S > 0 And S < 1 Then dA = Math.Log(S / (1 - S))
                g_fAns(X - 1) = dA
                Return


            Case 36, 129
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA) ' parameters are ignored
                dA = TextBuilder.NextDouble()
                g_fAns(X - 1) = dA
                Return

            Case 37
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)

                dA = 0
                ' Sums twelve successive values from TextBuilder.NextDouble and then subtracts 6.
                ' The popped operand has no effect on the result.
                For K1 = 1 To 12
                    dA = dA + TextBuilder.NextDouble()
                Next
                dA = dA - 6

                g_fAns(X - 1) = dA
                Return


            Case 38
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Only 0 < S < 1 is passed on; any other input keeps the helper's dA.
                If iVersion = 0 AndAlso S > 0 And S < 1 Then dA = DistributionFunctions.NormalQuantileNewton(S)
                g_fAns(X - 1) = dA
                Return

            Case 39
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    ' The running total lives in the caller's g_Cumul array, so it keeps growing
                    ' across calls. iCum is not set in this method, so the slot used is index 0.
                    g_Cumul(iCum) = g_Cumul(iCum) + S
                    dA = g_Cumul(iCum)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 40
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dJulian = S
                    dA = ChartHelpers.ToJulianDay(dJulian)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 41
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 And S > 0 Then
                    dJulian = S
                    ' The same JulianDayToGregorian call serves cases 41, 42 and 43. Only the
                    ' argument position that receives dA changes: second here, third in 42 and
                    ' fourth in 43. The other outputs go to locals that are not read.
                    ChartHelpers.JulianDayToGregorian(dJulian, dA, dDay, dYear)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 42
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 And S > 0 Then
                    dJulian = S
                    ChartHelpers.JulianDayToGregorian(dJulian, dMonth, dA, dYear)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 43
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 And v1 > 0 Then
                    dJulian = S
                    ChartHelpers.JulianDayToGregorian(dJulian, dMonth, dDay, dA)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 114 ' month
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        ' Date.FromOADate throws ArgumentException for serials outside the OLE
                        ' Automation range, and the catch turns that into the marker. Day, year,
                        ' hour, minute and second below follow the same pattern.
                        dA = Month(Date.FromOADate(S))
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return
            Case 115 ' day
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        dA = DateAndTime.Day(Date.FromOADate(S))
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return
            Case 116 ' year
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        dA = Year(Date.FromOADate(S))
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return

            Case 117
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    ' Unlike most three-operand cases, the parts are read from the raw slots v3,
                    ' v2 and v1 rather than from d, T and S. All three must be positive.
                    dMonth = CDbl(v3) : dDay = CDbl(v2) : dYear = CDbl(v1)
                    If dMonth > 0 And dDay > 0 And dYear > 0 Then
                        dA = ChartHelpers.GregorianToJulianDay(dMonth, dDay, dYear)
                    End If
                End If
                g_fAns(X - 1) = dA
                Return

            Case 118
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 And v1 > 0 Then
                    dA = ChartHelpers.FromJulianDay(S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 119
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    dMonth = d : dDay = T : dYear = S
                    Try
                        ' Two-digit years pivot on the system clock. A year goes into the 2000s
                        ' when that lands less than 15 years past the current year, and otherwise
                        ' into the 1900s. Years of 100 and above are used as given.
                        If dYear < 100 Then
                            If 2000 + dYear < Year(Now) + 15 Then
                                dYear = dYear + 2000
                            Else
                                dYear = dYear + 1900
                            End If
                        End If
                        ' CInt rounds each part, and New Date throws for an impossible combination
                        ' such as month 13 or day 31 in a 30-day month. The catch converts that
                        ' into the marker.
                        _date = New Date(CInt(dYear), CInt(dMonth), CInt(dDay))
                        dA = _date.ToOADate()
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return

            Case 120 ' hour
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        dA = Hour(Date.FromOADate(S))
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return
            Case 121 ' minute
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        dA = Minute(Date.FromOADate(S))
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return

            Case 122 ' second
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        dA = Second(Date.FromOADate(S))
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return
            Case 123
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 Then
                    Try
                        ' The calendar date is taken from T and the clock time from S, and the two
                        ' are joined. Fractions of a second are lost because only whole Hour,
                        ' Minute and Second are copied.
                        dYear = Date.FromOADate(T).Year
                        dMonth = Date.FromOADate(T).Month
                        dDay = Date.FromOADate(T).Day
                        dHour = Date.FromOADate(S).Hour
                        dMinute = Date.FromOADate(S).Minute
                        dSecond = Date.FromOADate(S).Second
                        _date = New Date(CInt(dYear), CInt(dMonth), CInt(dDay), CInt(dHour), CInt(dMinute), CInt(dSecond))
                        dA = _date.ToOADate()
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return
            Case 124
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    dHour = d : dMinute = T : dSecond = S
                    Try
                        ' A Date in the first day of year one converts through ToOADate as a bare
                        ' fraction of a day, because .NET treats values under one day as times.
                        ' For example, 6:00:00 gives 0.25 and midnight gives 0. Out-of-range parts
                        ' throw and yield the marker.
                        _date = New Date(1, 1, 1, CInt(dHour), CInt(dMinute), CInt(dSecond))
                        dA = _date.ToOADate()
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return

            Case 127 ' datepart
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        ' Keeps only the whole-day portion; for example, serial 100.75 yields 100.
                        dA = Date.FromOADate(S).Date.ToOADate()
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return

            Case 128 ' time
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    Try
                        dHour = Date.FromOADate(S).Hour
                        dMinute = Date.FromOADate(S).Minute
                        dSecond = Date.FromOADate(S).Second

                        ' Rebuilds only the time of day, so that serial 100.75 yields 0.75 through
                        ' the same one-day rule as case 124.
                        _date = New Date(1, 1, 1, CInt(dHour), CInt(dMinute), CInt(dSecond))
                        dA = _date.ToOADate()
                    Catch ex As Exception
                        dA = -1.7E+308
                    End Try
                End If
                g_fAns(X - 1) = dA
                Return


            Case 52
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Scales S by the NMissions parameter, with no bounds applied.
                If iVersion = 0 Then dA = NMissions * S
                g_fAns(X - 1) = dA
                Return

            Case 53, 136
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 AndAlso S >= 1 And S <= 32000 AndAlso T >= 1 And T <= 32000 Then
                    ' Both S and T must lie in 1 to 32000. X1 counts whole blocks of size S before
                    ' NMissions, and the offset within the block is divided by T and counted from
                    ' 1. For example, NMissions = 25, S = 10 and T = 3 give X1 = 2, then (25 - 20
                    ' - 1) \ 3 + 1 = 2.
                    X1 = CInt((NMissions - 1) \ CLng(S))
                    dA = CLng(NMissions - X1 * S - 1) \ CLng(T) + 1
                End If
                g_fAns(X - 1) = dA
                Return

            Case 54
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Rounds T to the nearest multiple of S, with halves going upward. T = 17, S = 5
                ' gives Int(3.9) * 5 = 15, and T = 17.5 gives 20. T = -7.5 gives Int(-1) * 5 = -5.
                If iVersion = 0 AndAlso S > 0 Then dA = Int(T / S + 0.5) * S
                g_fAns(X - 1) = dA
                Return

            Case 55
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                sTemp = ""
                If iVersion = 0 Then
                    ' Produces text rather than a number. Magnitudes below 1.4E-45 give string
                    ' 5922 from StringTable, and magnitudes below 3.4E+38 are formatted after
                    ' CSng, which keeps only about seven significant digits. Anything larger
                    ' leaves the empty string.
                    If Math.Abs(S) < 1.4E-45 Then
                        sTemp = StringTable.ReadString(5922)
                    ElseIf Math.Abs(S) < 3.4E+38 Then
                        sTemp = Format(CSng(S))
                    End If
                End If
                g_fAns(X - 1) = sTemp
                Return


            Case 56
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then

                    If S = 0 Then
                        dA = 0
                    Else
                        ' Zero short-circuits to 0. Otherwise S and the negated whole part go to
                        ' CombineNumbers, for example -3 for S = 3.7.
                        dA = SpecialFunctions.CombineNumbers(S, -Fix(S))
                    End If

                End If
                g_fAns(X - 1) = dA
                Return

            Case 89
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Requires positive S; otherwise the helper's dA is stored, as in every
                ' distribution case below when its guard fails.
                If iVersion = 0 AndAlso S > 0 Then dA = DistributionFunctions.StudentTCdf(T, S)
                g_fAns(X - 1) = dA
                Return
            Case 90
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' T must lie strictly between 0 and 1, and S must be positive.
                If iVersion = 0 AndAlso S > 0 AndAlso 0 < T And T < 1 Then dA = DistributionFunctions.ComputeQuantileLargeDf(T, S)
                g_fAns(X - 1) = dA
                Return

            Case 87
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' S and T must be positive and d non-negative; the arguments are passed in the
                ' order d, T, S.
                If iVersion = 0 AndAlso S > 0 AndAlso T > 0 AndAlso d >= 0 Then
                    dA = DistributionFunctions.FDistributionCdf(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 88
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Same guards as case 87, except that d must lie in [0, 1).
                If iVersion = 0 AndAlso S > 0 AndAlso T > 0 AndAlso 0 <= d And d < 1 Then
                    dA = DistributionFunctions.FQuantile(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 91
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Requires positive S and non-negative T.
                If iVersion = 0 AndAlso S > 0 AndAlso T >= 0 Then
                    dA = DistributionFunctions.ChiSquareCdf(T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 92
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Requires positive S and T in [0, 1).
                If iVersion = 0 AndAlso S > 0 AndAlso 0 <= T And T < 1 Then
                    dA = DistributionFunctions.TruncatedMean(T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 63
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    ' No range checks are made; any values are passed on.
                    dA = DistributionFunctions.NegativeBinomialSum(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 64
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires 0 < S < 1, positive v2 and d in [0, 1]. The raw slot v3 is passed after
                ' a leading 0.
                If iVersion = 0 AndAlso 1 > S And S > 0 Then
                    If v2 > 0 AndAlso 0 <= d And d <= 1 Then
                        dA = BinomialFunctions.CumulativeBinomialTail(0, v3, T, S)
                    End If
                End If
                g_fAns(X - 1) = dA
                Return

            Case 93
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires d in [0, 1] and positive T and S. The first argument passed is the raw
                ' slot v3.
                If iVersion = 0 AndAlso 1 >= d And d >= 0 AndAlso T > 0 AndAlso S > 0 Then
                    dA = DistributionFunctions.BetaCdfSeries(v3, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 94
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Like case 93, but d must lie strictly inside (0, 1), and d itself is passed.
                If iVersion = 0 AndAlso 1 > d And d > 0 AndAlso T > 0 AndAlso S > 0 Then
                    dA = DistributionFunctions.BetaQuantileSearch(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 67
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Requires positive S and non-negative T.
                If iVersion = 0 AndAlso S > 0 AndAlso T >= 0 Then
                    dA = DistributionFunctions.RegularizedGammaP(T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 68
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                ' Requires positive S and T in [0, 1].
                If iVersion = 0 AndAlso S > 0 AndAlso 1 >= T And T >= 0 Then
                    dA = DistributionFunctions.InverseRegularizedGamma(T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 69
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    ' No guard: every S is passed to NormalCdf.
                    dA = DistributionFunctions.NormalCdf(S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 70
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                ' Only positive S is accepted.
                If iVersion = 0 AndAlso S > 0 Then
                    dA = SpecialFunctions.LogGamma(S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 71
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires S of at least 1, T in [2, 200) and positive d. The stored value is 1
                ' minus the helper's result.
                If iVersion = 0 AndAlso S >= 1 AndAlso T < 200 And T >= 2 AndAlso 0 < d Then
                    dA = 1 - DistributionFunctions.SolveForParameter(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 72
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires d in [0.9, 0.99] and S and T of at least 1. T is rounded to Integer
                ' before the call.
                If iVersion = 0 AndAlso S >= 1 AndAlso T >= 1 AndAlso 0.9 <= d And 0.99 >= d Then
                    dA = DistributionFunctions.RegressionTableProbability(d, CInt(T), S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 73
                If X - 4 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If

                PopFourNumericOperands(X, v1, v2, v3, v4, g_fAns, iVersion, S, T, d, v5, dA)
                If iVersion = 0 Then
                    ' Four operands with no range checks, passed in the order v5, d, T, S.
                    dA = DistributionFunctions.HypergeometricSum(v5, d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 74
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    ' The guards are nested and use the raw slots: 0 < v1 < 1, v2 > 0 and 0 <= v3
                    ' <= v2. For example, v1 = 0.3, v2 = 10 and v3 = 4 pass.
                    If 1 > v1 And v1 > 0 Then
                        If v2 > 0 Then
                            If v2 >= v3 And v3 >= 0 Then
                                dA = BinomialFunctions.RegularizedBeta(0, v3, v2, v1)
                            End If
                        End If
                    End If
                End If
                g_fAns(X - 1) = dA
                Return

            Case 75
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 Then
                    ' Passes a fixed leading 0 with no range checks.
                    dA = DistributionFunctions.PoissonCumulativeSum(0, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 76
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 Then
                    ' The two-operand forms here and in case 77 fix the third argument at 1; cases
                    ' 78 and 79 pass all three.
                    dA = DistributionFunctions.WeibullCdf(T, S, 1)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 77
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 Then
                    dA = DistributionFunctions.WeibullQuantile(T, S, 1)
                End If
                g_fAns(X - 1) = dA
                Return


            Case 78
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    ' Three-operand form of case 76, with no range checks.
                    dA = DistributionFunctions.WeibullCdf(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return


            Case 79
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    dA = DistributionFunctions.WeibullQuantile(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return


            Case 83
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    ' Each PeriodValue case differs only in the selector passed with S.
                    dA = SpecialFunctions.PeriodValue(1, S)
                End If
                g_fAns(X - 1) = dA
                Return


            Case 81
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = SpecialFunctions.PeriodValue(2, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 85
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = SpecialFunctions.PeriodValue(3, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 80
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = SpecialFunctions.PeriodValue(4, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 17
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = SpecialFunctions.PeriodValue(5, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 82
                PopNumberOperand(X, v1, g_fAns, iVersion, S, dA)
                If iVersion = 0 Then
                    dA = SpecialFunctions.PeriodValue(6, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 86
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoNumericOperands(X, v1, v2, g_fAns, iVersion, S, T, dA)
                If iVersion = 0 Then
                    ' No guard; T and S are passed in that order.
                    dA = SpecialFunctions.PairFunction(T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 59
                If X - 4 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopFourNumericOperands(X, v1, v2, v3, v4, g_fAns, iVersion, S, T, d, v5, dA)
                ' Requires S >= 0, positive T and d, and v5 >= 0.
                If iVersion = 0 AndAlso S >= 0 AndAlso T > 0 AndAlso d > 0 AndAlso v5 >= 0 Then
                    dA = DistributionFunctions.BetaCdf(v5, d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 60
                If X - 4 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopFourNumericOperands(X, v1, v2, v3, v4, g_fAns, iVersion, S, T, d, v5, dA)
                ' Same as case 59, except that v5 must lie in [0, 1). The helper's result is
                ' converted to Double.
                If iVersion = 0 AndAlso S >= 0 AndAlso T > 0 AndAlso d > 0 AndAlso 0 <= v5 And v5 < 1 Then
                    dA = CDbl(DistributionFunctions.ComputeRatio(v5, d, T, S))
                End If
                g_fAns(X - 1) = dA
                Return


            Case 57
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Only T must be positive.
                If iVersion = 0 AndAlso T > 0 Then
                    dA = DistributionFunctions.NoncentralCdf(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 58
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires positive T and d strictly inside (0, 1).
                If iVersion = 0 AndAlso T > 0 AndAlso 0 < d And d < 1 Then
                    dA = DistributionFunctions.SolveForNoncentrality(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return


            Case 61
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires S >= 0, positive T and d >= 0.
                If iVersion = 0 AndAlso S >= 0 AndAlso T > 0 AndAlso d >= 0 Then
                    dA = DistributionFunctions.SeriesCumulativeProbability(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 62
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 Then
                    ' The guards test the raw slots v1 and v2 alongside d, while d, T and S are
                    ' what get passed.
                    If v1 >= 0 Then
                        If v2 > 0 AndAlso 0 <= d And d < 1 Then
                            dA = DistributionFunctions.InverseSeriesQuantile(d, T, S)
                        End If
                    End If
                End If
                g_fAns(X - 1) = dA
                Return

            Case 65
                If X - 4 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopFourNumericOperands(X, v1, v2, v3, v4, g_fAns, iVersion, S, T, d, v5, dA)
                ' Requires v5 in [0, 1], positive d and T, and S >= 0.
                If iVersion = 0 AndAlso 1 >= v5 And v5 >= 0 AndAlso d > 0 AndAlso T > 0 AndAlso S >= 0 Then
                    dA = DistributionFunctions.GammaMixtureCdf(v5, d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return


            Case 66
                If X - 4 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopFourNumericOperands(X, v1, v2, v3, v4, g_fAns, iVersion, S, T, d, v5, dA)
                ' Like case 65, but v5 must lie strictly inside (0, 1).
                If iVersion = 0 AndAlso 1 > v5 And v5 > 0 AndAlso d > 0 AndAlso T > 0 AndAlso S >= 0 Then
                    dA = DistributionFunctions.GammaMixtureQuantile(v5, d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 95
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Requires d in [0, 1], T of at least 2 and S strictly inside (-1, 1). Case 96
                ' uses the same guard.
                If iVersion = 0 AndAlso 0 <= d And d <= 1 AndAlso T >= 2 AndAlso -1 < S And S < 1 Then
                    dA = DistributionFunctions.ComputeTailProbability(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return

            Case 96
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                If iVersion = 0 AndAlso 0 <= d And d <= 1 AndAlso T >= 2 AndAlso -1 < S And S < 1 Then
                    dA = CDbl(DistributionFunctions.NoncentralTQuantile(d, T, S))
                End If
                g_fAns(X - 1) = dA
                Return

            Case 97
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeNumericOperands(X, v1, v2, v3, g_fAns, iVersion, S, T, d, dA)
                ' Only S is range-checked, strictly inside (-1, 1).
                If iVersion = 0 AndAlso -1 < S And S < 1 Then
                    dA = DistributionFunctions.BivariateNormalCdf(d, T, S)
                End If
                g_fAns(X - 1) = dA
                Return
            Case 98
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoTextOperands(X, v1, v2, g_fAns, sPre, sNum, iVersion)
                ' Joins the two text operands with sNum first and sPre second.
                g_fAns(X - 1) = sNum & sPre
                Return


            Case 99 ' Ucase
                ' The single-operand text cases need one entry on the stack.
                If X - 1 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTextOperand(X, v1, g_fAns, sPre, iVersion)
                g_fAns(X - 1) = UCase(sPre)
                Return
            Case 100 ' Lcase
                If X - 1 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTextOperand(X, v1, g_fAns, sPre, iVersion)
                g_fAns(X - 1) = LCase(sPre)
                Return

            Case 101 ' Len
                If X - 1 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTextOperand(X, v1, g_fAns, sPre, iVersion)
                ' The length is returned as text via Format, so "abc" gives "3", unlike the
                ' numeric results elsewhere.
                g_fAns(X - 1) = Format(Len(sPre))
                Return

            Case 102
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeTextOperands(X, v1, v2, v3, g_fAns, sPre, sNum, sText, iVersion)
                ' Passes sText, sNum and sPre to ReplaceAll in that order.
                g_fAns(X - 1) = ListSamples.ReplaceAll(sText, sNum, sPre)
                Return

            Case 103 ' repeat
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoTextOperands(X, v1, v2, g_fAns, sPre, sNum, iVersion)
                ' The repeat count comes from the raw slot v1 through CoerceToShortInRange with
                ' bounds 1 and 1000. A count of 0 or less runs no iterations and gives the empty
                ' string.
                N1 = ChartHelpers.CoerceToShortInRange(v1, 1, 1000, 0)
                sTemp = ""
                For i1 = 1 To N1

                    sTemp = sTemp + sNum
                    ' Stops after the first append that pushes the length past 1024, so the result
                    ' can overshoot by up to one copy. For example, a 300-character piece stops
                    ' after four copies, at 1200 characters.
                    If Len(sTemp) > 1024 Then Exit For

                Next i1
                g_fAns(X - 1) = sTemp
                sTemp = ""
                Return

            Case 104  ' substring
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeTextOperands(X, v1, v2, v3, g_fAns, sPre, sNum, sText, iVersion)

                nLen = Len(sText)
                If nLen = 0 Then
                    g_fAns(X - 1) = ""
                Else
                    ' The length comes from sPre and the start from sNum, each bounded by the text
                    ' length through CoerceToShortInRange.
                    iLen = ChartHelpers.CoerceToShortInRange(sPre, 1, nLen, 0)
                    iStart = ChartHelpers.CoerceToShortInRange(sNum, 1, nLen, 0)

                    If iLen > 0 And iStart > 0 Then
                        ' Mid returns whatever remains when start plus length runs past the end;
                        ' for example, "abcdef" with start 5 and length 4 gives "ef".
                        g_fAns(X - 1) = Mid(sText, iStart, iLen)
                    Else
                        g_fAns(X - 1) = ""
                    End If
                End If
                Return

            Case 105
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoTextOperands(X, v1, v2, g_fAns, sPre, sNum, iVersion)
                ' Removes every occurrence of sPre from sNum by replacing it with the empty
                ' string.
                g_fAns(X - 1) = ListSamples.ReplaceAll(sNum, sPre, "")
                Return

            Case 106 ' find
                If X - 3 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopThreeTextOperands(X, v1, v2, v3, g_fAns, sPre, sNum, sText, iVersion)
                nLen = Len(sText)
                If nLen = 0 Then
                    ' An empty text to search yields string 5922 from StringTable instead of a
                    ' position.
                    g_fAns(X - 1) = StringTable.ReadString(5922)
                Else
                    ' The compare mode comes from sPre, bounded to 0 or 1 with 2 as the last
                    ' argument. Only 0 or 1 reaches InStr; any other value gives the empty string.
                    iLen = ChartHelpers.CoerceToShortInRange(sPre, 0, 1, 2)

                    If iLen = 0 Or iLen = 1 Then
                        ' CompareMethod 0 is Binary, which is case-sensitive, and 1 is Text, which
                        ' is case-insensitive. InStr returns a 1-based position, or 0 when sNum is
                        ' not found.
                        g_fAns(X - 1) = InStr(1, sText, sNum, CType(iLen, CompareMethod))
                    Else
                        g_fAns(X - 1) = ""
                    End If
                End If
                Return

            Case 107 ' left
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoTextOperands(X, v1, v2, g_fAns, sPre, sNum, iVersion)
                nLen = Len(sNum)
                If nLen = 0 Then
                    g_fAns(X - 1) = ""
                Else
                    ' The count comes from the raw slot v1, bounded to 1 through the length of
                    ' sNum. Left then takes that many leading characters, and the empty string is
                    ' stored when the count is not positive.
                    iLen = ChartHelpers.CoerceToShortInRange(v1, 1, nLen, 0)
                    If iLen > 0 Then
                        g_fAns(X - 1) = Left(sNum, iLen)
                    Else
                        g_fAns(X - 1) = ""
                    End If
                End If
                Return
            Case 108 ' right
                If X - 2 < 0 Then
                    g_sAns = GlobalSettings.UpdateMessages(543)
                    Return
                End If
                PopTwoTextOperands(X, v1, v2, g_fAns, sPre, sNum, iVersion)
                nLen = Len(sNum)
                If nLen = 0 Then
                    g_fAns(X - 1) = ""
                Else
                    ' Same bounding as case 107, but Right takes the trailing characters instead.
                    iLen = ChartHelpers.CoerceToShortInRange(v1, 1, nLen, 0)
                    If iLen > 0 Then
                        g_fAns(X - 1) = Right(sNum, iLen)
                    Else
                        g_fAns(X - 1) = ""
                    End If
                End If
                Return
        End Select

    End Sub
End Module
End Namespace
