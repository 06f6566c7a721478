' Computes critical values and power for single-proportion tests, expands typed value sequences,
' converts between linked parameters, and turns stored results into scatter plots with titles.
' SetCriticalValues must run before ComputeProportionPower for the same prop, because the exact
' branch reads the R0, R01, R02 cutoffs and each ZCrit it leaves behind. ComputeProportionPower
' then calls ComputeZStatistics once for every count. For plots, BuildPowerPlots settles the axis
' roles through AssignParameterIndexes and walks parameter combinations with AdvanceCounter. It
' reads each point through GetPlotValue, GetPlotParamValue and GetTotalSampleSize, then names the
' plot through BuildIdLabels or BuildPlotLabels. No module-level fields exist; all shared state
' travels in the ByRef structures.
Namespace Reporting
    Module PowerPlotHelper

        ''' <summary>
        ''' Fills the rejection cutoffs that ComputeProportionPower reads later. R0 serves the
        ''' one-sided cases and R01/R02 the two-sided case, all from BinomialFunctions.FindQuantile
        ''' under P0 and accept.PopN. It also stores the matching ActAlpha in prop and in prop.T(0),
        ''' and a ZCrit for each test index from 1 to NumTests.
        ''' </summary>
        Public Sub SetCriticalValues(ByRef prop As Distributions.PASSProp1aType, ByRef accept As Distributions.PassProp1TypeAccept)

            ' These locals start at 0. When P0 is not above 0 the Select below is skipped, so
            ' every T(i).ZCrit becomes 0, and R0, R01, R02 and ActAlpha keep whatever values they
            ' already had.
            Dim tCrit As Double
            Dim zCrit As Double
            Dim prob As Double

            If (prop.P0 > 0.0) Then
                Select Case accept.AltHypo
                    ' Upper tail: prob = 1 - Alpha, so Alpha 0.05 gives prob 0.95, and R0 is the
                    ' quantile at that level. ActAlpha is 1 minus EvaluateProbability at R0 under
                    ' P0. This mirrors how ComputeProportionPower later forms PowerTrial from the
                    ' same R0 under P1.
                    Case ZENDEZO.Enums._AltHypo.GreaterThan
                        prob = 1.0 - prop.Alpha
                        prop.R0 = BinomialFunctions.FindQuantile(prob, prop.N, prop.P0, accept.PopN)
                        prop.ActAlpha = 1.0 - BinomialFunctions.EvaluateProbability(prop.R0, prop.N, prop.P0, accept.PopN)
                        ' T(0) receives the same ActAlpha, so the exact test at index 0 reports it
                        ' when WhichTest is 0 and the per-count loop in ComputeProportionPower is
                        ' skipped.
                        prop.T(0).ActAlpha = prop.ActAlpha
                        zCrit = DistributionFunctions.NormalQuantile(prob)
                        ' tCrit passes prop.N - 1 as the second argument to ComputeQuantile. Below
                        ' N = 2 that would be 0 or less, so 1 is used instead; N = 10 passes 9.
                        If (prop.N >= 2) Then
                            tCrit = DistributionFunctions.ComputeQuantile(prob, prop.N - 1)
                        Else
                            tCrit = DistributionFunctions.ComputeQuantile(prob, 1)
                        End If
                    ' Lower tail: prob is Alpha itself. The quantile is stepped down by one and
                    ' floored at 0, so a quantile of 3 gives R0 = 2 and a quantile of 0 gives R0 =
                    ' 0. ActAlpha is EvaluateProbability at that R0 with no 1 - complement.
                    Case ZENDEZO.Enums._AltHypo.LessThan
                        prob = prop.Alpha
                        prop.R0 = BinomialFunctions.FindQuantile(prob, prop.N, prop.P0, accept.PopN)
                        prop.R0 = prop.R0 - 1
                        If (prop.R0 < 0.0) Then
                            prop.R0 = 0.0
                        End If
                        prop.ActAlpha = BinomialFunctions.EvaluateProbability(prop.R0, prop.N, prop.P0, accept.PopN)
                        prop.T(0).ActAlpha = prop.ActAlpha
                        zCrit = DistributionFunctions.NormalQuantile(prob)
                        If (prop.N >= 2) Then
                            tCrit = DistributionFunctions.ComputeQuantile(prob, prop.N - 1)
                        Else
                            tCrit = DistributionFunctions.ComputeQuantile(prob, 1)
                        End If
                    ' Two-sided: Alpha is split evenly. Alpha 0.05 gives 0.025 for the lower bound
                    ' R01 (the quantile minus one, floored at 0) and 0.975 for the upper bound
                    ' R02. ActAlpha is 1 minus the difference of EvaluateProbability at R02 and at
                    ' R01, the same pair ComputeProportionPower uses under P1.
                    Case ZENDEZO.Enums._AltHypo.NotEqual
                        prob = prop.Alpha / 2.0
                        prop.R01 = BinomialFunctions.FindQuantile(prob, prop.N, prop.P0, accept.PopN)
                        prop.R01 = prop.R01 - 1
                        If (prop.R01 < 0.0) Then
                            prop.R01 = 0.0
                        End If
                        Dim upperProb As Double = 1.0 - prob
                        prop.R02 = BinomialFunctions.FindQuantile(upperProb, prop.N, prop.P0, accept.PopN)
                        ' Keeps R01 no larger than R02, so the EvaluateProbability difference here
                        ' and in ComputeProportionPower always runs from the lower bound to the
                        ' upper one.
                        If (prop.R01 > prop.R02) Then
                            SpecialFunctions.SwapValues(prop.R01, prop.R02)
                        End If
                        prop.ActAlpha = 1.0 - (BinomialFunctions.EvaluateProbability(prop.R02, prop.N, prop.P0, accept.PopN) - BinomialFunctions.EvaluateProbability(prop.R01, prop.N, prop.P0, accept.PopN))
                        prop.T(0).ActAlpha = prop.ActAlpha
                        ' Both cutoffs are made non-negative because the NotEqual acceptance test
                        ' in ComputeProportionPower checks -ZCrit <= ZCalc <= ZCrit. The one-sided
                        ' cases keep the signed quantile and compare in one direction only.
                        zCrit = Math.Abs(DistributionFunctions.NormalQuantile(prob))
                        If (prop.N >= 2) Then
                            tCrit = Math.Abs(DistributionFunctions.ComputeQuantile(prob, prop.N - 1))
                        Else
                            tCrit = Math.Abs(DistributionFunctions.ComputeQuantile(prob, 1))
                        End If
                End Select
            End If

            Dim i As Integer
            ' Index 5 is the only test given the t-based cutoff, matching the fifth statistic of
            ' ComputeZStatistics, whose spread divides by N - 1. Tests 1 to 4 and any index above
            ' 5 get the normal cutoff. T(0) gets no ZCrit, since index 0 is judged by the binomial
            ' bounds.
            For i = 1 To prop.NumTests
                Select Case i
                    Case 1, 2, 3, 4
                        prop.T(i).ZCrit = zCrit
                    Case 5
                        prop.T(i).ZCrit = tCrit
                    Case Else
                        prop.T(i).ZCrit = zCrit
                End Select
            Next i

        End Sub

        ''' <summary>
        ''' Runs ExpandSequenceSpec with the same arguments, leaving allowExpressions at True, and
        ''' returns its count. When fractionMode is 0, each of values(1..count) is then handed to
        ''' PanelLoader.ComplementFractions. On a parse error the count is 0, the loop does not run,
        ''' and message holds the reason.
        ''' </summary>
        Public Function ParseSequence(ByRef spec As String, ByRef upperLimit As Double, ByRef lowerLimit As Double, ByRef values() As Double, ByRef mode As Integer, ByRef limitMode As Integer, ByRef fractionMode As Long, ByRef message As String, Optional ByVal prefix As String = "") As Integer

            Dim count As Integer = ExpandSequenceSpec(spec, upperLimit, lowerLimit, values, mode, limitMode, message, prefix)

            If (fractionMode = 0) Then
                Dim j As Integer
                For j = 1 To count
                    PanelLoader.ComplementFractions(values(j))
                Next j
            End If
            ParseSequence = count
        End Function

        ''' <summary>
        ''' Turns a spec string into values(1..count) and returns count, or returns 0 with message
        ''' set on any error. It handles three forms: a single midpoint when Math.Abs(mode) equals
        ''' limitMode; a range marked by the keywords from entries 533681 and 533686, expanded into
        ''' a list; and a plain list split by SeriesModule.NormalizeAndSplit. Every value must lie
        ''' within [lowerLimit, upperLimit].
        ''' </summary>
        Public Function ExpandSequenceSpec(ByRef spec As String, ByRef upperLimit As Double, ByRef lowerLimit As Double, ByRef values() As Double, ByRef mode As Integer, ByRef limitMode As Integer, ByRef message As String, Optional ByVal prefix As String = "", Optional ByVal allowExpressions As Boolean = True) As Integer

            Dim errorFlag As Integer
            Dim increment As Double
            Dim stepCount As Integer
            Dim endValue As Double
            Dim startValue As Double
            ' A non-empty prefix gets the entry-50523 separator appended once, so each message
            ' built below starts with the prefix and that separator. An empty prefix adds nothing.
            If (prefix.Length > 0) Then
                prefix = prefix & StringTable.ReadString(50523)
            End If
            Dim count As Integer
            ' Midpoint shortcut: spec is not parsed at all. Limits 0 and 1 give values(1) = 0.5.
            ' If the midpoint exceeds 1E+50, as with an upperLimit of 1E+300, lowerLimit + 10 is
            ' used instead. As in every path here, index 1 is the first slot used.
            If (Math.Abs(mode) = limitMode) Then
                count = 1
                ReDim values(count)
                values(1) = (lowerLimit + upperLimit) / 2.0
                If (values(1) > 1.0E+50) Then
                    values(1) = lowerLimit + 10.0
                End If
                ExpandSequenceSpec = count
                Exit Function
            End If
            ' original keeps the caller's text for quoting in messages. upperSpec is upper-cased
            ' so the InStr keyword search ignores case, and it is later replaced by the expanded
            ' list when a range is given.
            Dim original As String = spec
            Dim upperSpec As String = UCase(spec)

            ' message is cleared only after the midpoint shortcut, so that path leaves any earlier
            ' message untouched.
            message = ""
            Dim stepPos As Integer = InStr(upperSpec, StringTable.ReadString(533681))
            Dim toPos As Integer = InStr(upperSpec, StringTable.ReadString(533686))

            Dim items() As String
            Dim current As Double
            Dim shortText As String
            Dim textLength As Integer
            Dim firstText As String
            Dim secondText As String
            Dim stepText As String
            Dim k As Integer

            ' Range form: at least one keyword is present. Both must be present; otherwise the
            ' message quoting the original text is returned.
            If (stepPos + toPos > 0) Then
                If (stepPos = 0 Or toPos = 0) Then
                    message = prefix & ListSamples.Quote(original, False) & StringTable.ReadString(533691)
                    Exit Function
                End If
                ' The pieces are cut by position. With toPos = 5, stepPos = 12 and length 15,
                ' firstText is characters 1-4, and secondText is Mid from 7 for 5 characters, i.e.
                ' 7-11. stepText is the last 2 characters. A piece whose computed span is empty
                ' becomes an empty string.
                textLength = Len(upperSpec)
                If (toPos > 1) Then
                    firstText = Left(upperSpec, toPos - 1)
                Else
                    firstText = ""
                End If
                If (stepPos > toPos + 2) Then
                    secondText = Mid(upperSpec, toPos + 2, stepPos - toPos - 2)
                Else
                    secondText = ""
                End If
                If (textLength > stepPos + 1) Then
                    stepText = Right(upperSpec, textLength - stepPos - 1)
                Else
                    stepText = ""
                End If
                ' Any empty piece ends with the missing-part message. This includes keywords in
                ' reverse order or touching, where stepPos is not beyond toPos + 2 and secondText
                ' stays empty.
                If (firstText = "" Or secondText = "" Or stepText = "") Then
                    message = prefix & StringTable.ReadString(533774) & ListSamples.Quote(original, False)
                    Exit Function
                End If
                ' With allowExpressions False, each piece must pass IsNumeric. With it True, the
                ' default and what ParseSequence uses, only the step is pre-checked, through
                ' SpecialFunctions.ParseDouble, and a step of 0 is refused because the counting
                ' loop could never reach endValue.
                If (Not allowExpressions) Then
                    If (IsNumeric(firstText) = False) Then
                        message = prefix & StringTable.ReadString(535655) & ListSamples.Quote(original, False)
                        Exit Function
                    End If
                    If (IsNumeric(secondText) = False) Then
                        message = prefix & StringTable.ReadString(535718) & ListSamples.Quote(original, False)
                        Exit Function
                    End If
                    If (IsNumeric(stepText) = False) Then
                        message = prefix & StringTable.ReadString(535775) & ListSamples.Quote(original, False)
                        Exit Function
                    End If
                Else
                    If (SpecialFunctions.ParseDouble(stepText) = 0.0) Then
                        message = prefix & StringTable.ReadString(533819) & ListSamples.Quote(original, False)
                        Exit Function
                    End If
                End If
                SpecialFunctions.ConvertToDouble(firstText, startValue, errorFlag)
                SpecialFunctions.ConvertToDouble(secondText, endValue, errorFlag)
                ' Equal endpoints, such as a range from 5 to 5, are refused with their own message
                ' before the step is even converted.
                If (endValue = startValue) Then
                    message = prefix & StringTable.ReadString(533874) & ListSamples.Quote(original, False) & StringTable.ReadString(201514)
                    Exit Function
                End If
                SpecialFunctions.ConvertToDouble(stepText, increment, errorFlag)
                ' Endpoints are put in order and the step is made positive. A descending spec from
                ' 10 to 2 with step -2 therefore yields the same list as 2 to 10 by 2: 2, 4, 6, 8,
                ' 10.
                If (startValue > endValue) Then
                    SpecialFunctions.Swap(startValue, endValue)
                End If
                increment = Math.Abs(increment)
                ' maxSteps caps the expansion. A range reaching 2010 steps, such as 0 to 1000 by
                ' 0.25 (4001 values), is refused rather than built.
                Dim maxSteps As Integer = 2010
                current = startValue
                ' The loop only counts: stepCount ends one past the index of the first value at or
                ' beyond endValue. For 1 to 2 by 0.25 it stops at current = 2.0 with stepCount 5,
                ' and for 1 to 1.9 by 0.25 it also stops at 2.0 with stepCount 5.
                Do
                    current = startValue + increment * stepCount
                    stepCount = stepCount + 1
                Loop Until stepCount >= maxSteps Or current >= endValue
                If (stepCount = maxSteps) Then
                    message = prefix & StringTable.ReadString(533917) & ListSamples.Quote(original, False) & StringTable.ReadString(201514)
                    Exit Function
                End If
                ' The last value is kept only when it lands on endValue within 1E-15; otherwise it
                ' overshot and is dropped. So 1 to 2 by 0.25 gives count 5 (1 through 2), and 1 to
                ' 1.9 by 0.25 gives count 4 (1 through 1.75).
                If (Math.Abs(current - endValue) > 0.000000000000001) Then
                    count = stepCount - 1
                Else
                    count = stepCount
                End If
                current = startValue
                upperSpec = ""

                ' Each value is recomputed as startValue + increment * (k - 1) rather than by
                ' repeated addition, so rounding does not build up along the list. The values are
                ' joined with the entry-50523 separator and then parsed exactly like a typed list.
                For k = 1 To count
                    current = startValue + increment * (k - 1)
                    upperSpec = upperSpec & CStr(current) & StringTable.ReadString(50523)
                Next k
            End If

            ' Both forms meet here: upperSpec is either the upper-cased typed list or the
            ' generated one. A count below 1, as for blank input, returns the empty-list message.
            ReDim items(0)
            count = SeriesModule.NormalizeAndSplit(Trim(upperSpec), items)
            If (count < 1) Then
                message = prefix & StringTable.ReadString(534002)
                Exit Function
            End If
            ReDim values(count)
            ' In non-expression mode, each item must pass IsNumeric before conversion. In either
            ' mode, an errorFlag of 1 from ConvertToDouble stops at the first bad item, with a
            ' message quoting that item and the original text.
            For k = 1 To count
                If (allowExpressions = False) Then
                    If (IsNumeric(items(k)) = False) Then
                        message = prefix & StringTable.ReadString(535828) & items(k) & StringTable.ReadString(534106) & ListSamples.Quote(original, False)
                        Exit Function
                    End If
                End If
                SpecialFunctions.ConvertToDouble(items(k), values(k), errorFlag)
                If (errorFlag = 1) Then
                    message = prefix & StringTable.ReadString(534079) & items(k) & StringTable.ReadString(534106) & ListSamples.Quote(original, False) & StringTable.ReadString(201514)
                    Exit Function
                End If
            Next k

            ' The range check runs only after every item has converted, so a conversion error is
            ' reported before any range error. The quoted text is at most the first 20 characters
            ' of the original plus the entry-526554 suffix, and it is included only when count >
            ' 1.
            For k = 1 To count
                If (Math.Abs(mode) <> limitMode AndAlso (values(k) < lowerLimit Or values(k) > upperLimit) AndAlso original IsNot Nothing) Then
                    shortText = original
                    If (shortText.Length > 20) Then
                        shortText = Left(shortText, 20) & StringTable.ReadString(526554)
                    End If
                    message = prefix & StringTable.ReadString(534115) & CStr(values(k)) & StringTable.ReadString(534134) & If(count > 1, StringTable.ReadString(534106) & ListSamples.Quote(shortText, False) & StringTable.ReadString(201514), StringTable.ReadString(201514))
                    Exit Function
                End If
            Next k
            ' Sorting happens only for count > 1 with mode at 0 or above. A negative mode keeps
            ' the items in the order written, so 3, 1, 2 stays 3, 1, 2.
            If (count > 1 And mode >= 0) Then
                ArraySorter.SortLeadingDoubles(count, values)
            End If
            ExpandSequenceSpec = count
        End Function

        ''' <summary>
        ''' Sets Beta, Power and ActAlpha for the tests in prop.T, then copies the entry chosen by
        ''' accept.WhichTest into BetaTrial, PowerTrial and ActAlpha. The normal-approximation
        ''' branch works from formulas alone. The exact branch relies on the cutoffs and ZCrit
        ''' values from SetCriticalValues, and on ComputeZStatistics, to classify every count from 0
        ''' to N.
        ''' </summary>
        Public Sub ComputeProportionPower(ByRef prop As Distributions.PASSProp1aType, ByRef accept As Distributions.PassProp1TypeAccept)

            Dim done As Integer
            Dim varpo As Double, varp As Double
            Dim F1NORM As Double, f2norm As Double
            Dim TEST As Integer, roundedN As Integer
            Dim alphaProb As Double
            Dim zb As Double
            Dim correction As Double
            Dim sampleN As Double
            Dim diff As Double
            Dim zp As Double
            Dim lbeta As Integer
            Dim sbeta As Integer
            Dim betacorrected As Double
            Dim power1powercorrected As Double
            Dim z As Integer

            ' The approximation runs either on request (CalcApproxPower = 1) or when prop.N
            ' exceeds MaxNExactPower. Only the second case sets ApproxUsedForExact, which marks a
            ' forced fallback apart from a requested one.
            If (accept.CalcApproxPower = 1 Or prop.N > accept.MaxNExactPower) Then
                If (prop.N > accept.MaxNExactPower) Then
                    accept.ApproxUsedForExact = 1
                End If
                ' alphaProb chooses the tail for the quantile. Math.Abs then drops its sign, so
                ' the direction is carried by the signs inside each AltHypo formula below.
                ' NotEqual halves Alpha: 0.05 becomes 0.025.
                Select Case accept.AltHypo
                    Case ZENDEZO.Enums._AltHypo.GreaterThan
                        alphaProb = prop.Alpha
                    Case ZENDEZO.Enums._AltHypo.LessThan
                        alphaProb = 1.0 - prop.Alpha
                    Case ZENDEZO.Enums._AltHypo.NotEqual
                        alphaProb = prop.Alpha / 2.0
                End Select

                zp = DistributionFunctions.NormalQuantile(alphaProb)
                zp = Math.Abs(zp)
                ' zb is the continuity term that tests 2 and 4 add: 0.5 / sqrt(N), which is 0.05
                ' at N = 100. It is dropped when P0 and P1 differ by less than 0.5 / N, i.e. 0.005
                ' at N = 100.
                zb = 0.5 / Math.Sqrt(prop.N)
                If (Math.Abs(prop.P1 - prop.P0) < 0.5 / prop.N) Then
                    zb = 0.0
                End If

                'normal approximation
                For TEST = 0 To prop.NumTests
                    ' Each pass resets Beta and sets ActAlpha to -1.7E+308, the same value
                    ' prop.ActAlpha receives after the loop. This branch computes no ActAlpha of
                    ' its own. Index 0 is included here, although the exact branch treats it
                    ' separately.
                    With prop.T(TEST)
                        .Beta = 0.0
                        .ActAlpha = -1.7E+308
                        sampleN = prop.N
                        Select Case TEST
                            ' Case 0 is the only one that applies the factor sqrt((PopN - N) /
                            ' (PopN - 1)), and only when PopN > 0. PopN 1000 with N 100 gives
                            ' sqrt(900 / 999), about 0.949, which shrinks both spreads.
                            Case 0
                                diff = prop.P0 - prop.P1
                                varpo = Math.Sqrt(prop.P0 * (1.0 - prop.P0))
                                varp = Math.Sqrt(prop.P1 * (1.0 - prop.P1))
                                correction = 0.0
                                If (accept.PopN > 0.0) Then
                                    varpo = varpo * Math.Sqrt((accept.PopN - prop.N) / (accept.PopN - 1.0))
                                    varp = varp * Math.Sqrt((accept.PopN - prop.N) / (accept.PopN - 1.0))
                                End If
                            ' Tests 1 and 2 use separate spreads under P0 and P1, without and with
                            ' zb. Tests 3 and 4 use the P1 spread for both, again without and with
                            ' zb. Only correction and the choice of varpo differ among them.
                            Case 1
                                diff = prop.P0 - prop.P1
                                varpo = Math.Sqrt(prop.P0 * (1.0 - prop.P0))
                                varp = Math.Sqrt(prop.P1 * (1.0 - prop.P1))
                                correction = 0.0
                            Case 2
                                diff = prop.P0 - prop.P1
                                varpo = Math.Sqrt(prop.P0 * (1.0 - prop.P0))
                                varp = Math.Sqrt(prop.P1 * (1.0 - prop.P1))
                                correction = 1.0
                            Case 3
                                diff = prop.P0 - prop.P1
                                varp = Math.Sqrt(prop.P1 * (1.0 - prop.P1))
                                varpo = varp
                                correction = 0.0
                            Case 4
                                diff = prop.P0 - prop.P1
                                varp = Math.Sqrt(prop.P1 * (1.0 - prop.P1))
                                varpo = varp
                                correction = 1.0
                        End Select
                        ' GreaterThan computes Beta first and derives Power; LessThan computes
                        ' Power directly; NotEqual adds two tails. Each result is clamped to [0,
                        ' 1] before its complement is taken, so Beta and Power always complement
                        ' each other.
                        Select Case accept.AltHypo
                            Case ZENDEZO.Enums._AltHypo.GreaterThan
                                ' Worked case for test 1 with N = 100, P0 = 0.5, P1 = 0.6: diff =
                                ' -0.1, so sqrt(N) * diff = -1.0, varpo = 0.5 and varp =
                                ' sqrt(0.24), about 0.4899. The normal argument is (-1.0 + zp *
                                ' 0.5) / 0.4899.
                                .Beta = DistributionFunctions.NormalCdf((Math.Sqrt(sampleN) * diff + correction * zb + zp * varpo) / varp)
                                If (.Beta < 0.0) Then
                                    .Beta = 0.0
                                End If
                                If (.Beta > 1.0) Then
                                    .Beta = 1.0
                                End If
                                .Power = 1.0 - .Beta
                            Case ZENDEZO.Enums._AltHypo.LessThan
                                .Power = DistributionFunctions.NormalCdf((Math.Sqrt(sampleN) * diff - correction * zb - zp * varpo) / varp)
                                If (.Power < 0.0) Then
                                    .Power = 0.0
                                End If
                                If (.Power > 1.0) Then
                                    .Power = 1.0
                                End If
                                .Beta = 1.0 - .Power
                            Case ZENDEZO.Enums._AltHypo.NotEqual
                                ' The lower tail uses the minus-signed argument and the upper tail
                                ' one minus the plus-signed argument. The second term reads prop.N
                                ' where the first reads sampleN; both hold the same value at this
                                ' point.
                                .Power = DistributionFunctions.NormalCdf((Math.Sqrt(sampleN) * diff - correction * zb - zp * varpo) / varp) + 1.0 - DistributionFunctions.NormalCdf((Math.Sqrt(prop.N) * diff + correction * zb + zp * varpo) / varp)
                                If (.Power < 0.0) Then
                                    .Power = 0.0
                                End If
                                If (.Power > 1.0) Then
                                    .Power = 1.0
                                End If
                                .Beta = 1.0 - .Power
                        End Select
                    End With

                Next TEST
                ' Only the test picked by accept.WhichTest feeds BetaTrial and PowerTrial; every
                ' other entry stays in prop.T with its own values.
                prop.BetaTrial = prop.T(accept.WhichTest).Beta
                prop.PowerTrial = prop.T(accept.WhichTest).Power
                prop.ActAlpha = -1.7E+308

            Else

                ' Index 0 is the exact binomial test. EvaluateProbability under P1 at the cutoffs
                ' from SetCriticalValues gives Beta for GreaterThan and Power for LessThan. For
                ' NotEqual, Beta is the difference between the values at R02 and R01.
                ' T(0).ActAlpha is not touched here and keeps what SetCriticalValues stored.
                Select Case accept.AltHypo
                    Case ZENDEZO.Enums._AltHypo.GreaterThan
                        prop.BetaTrial = BinomialFunctions.EvaluateProbability(prop.R0, prop.N, prop.P1, accept.PopN)
                        prop.PowerTrial = 1.0 - prop.BetaTrial
                        prop.T(0).Beta = prop.BetaTrial
                        prop.T(0).Power = 1.0 - prop.T(0).Beta

                    Case ZENDEZO.Enums._AltHypo.LessThan
                        prop.PowerTrial = BinomialFunctions.EvaluateProbability(prop.R0, prop.N, prop.P1, accept.PopN)
                        prop.BetaTrial = 1.0 - prop.PowerTrial
                        prop.T(0).Beta = prop.BetaTrial
                        prop.T(0).Power = prop.PowerTrial

                    Case ZENDEZO.Enums._AltHypo.NotEqual
                        F1NORM = BinomialFunctions.EvaluateProbability(prop.R01, prop.N, prop.P1, accept.PopN)
                        f2norm = BinomialFunctions.EvaluateProbability(prop.R02, prop.N, prop.P1, accept.PopN)
                        prop.BetaTrial = f2norm - F1NORM
                        prop.PowerTrial = 1.0 - prop.BetaTrial
                        prop.T(0).Beta = prop.BetaTrial
                        prop.T(0).Power = prop.PowerTrial
                End Select

                ' CInt rounds halves to even, so an N of 20.5 becomes 20 and 21.5 becomes 22. This
                ' roundedN bounds the count loop and is passed to CachedBinomialCdf.
                roundedN = CInt(prop.N)
                ' The per-test loop runs when all tests are wanted or a test other than 0 is
                ' selected. With WhichTest = 0 and ComputeAllTests false, T(1..NumTests) keep
                ' their earlier values and only T(0) is current.
                If ((accept.ComputeAllTests Or Not accept.WhichTest = 0)) Then 'Compute all tests
                    ' Beta and ActAlpha serve as running sums in the count loop, so they must
                    ' start at 0; otherwise values from an earlier call would be added to.
                    For TEST = 1 To prop.NumTests
                        prop.T(TEST).Beta = 0.0
                        prop.T(TEST).ActAlpha = 0.0
                    Next TEST
                    ' Every count z from 0 to roundedN is classified by each test. Where a test does
                    ' not reject at z, that count's binomial term under P1 is added to its Beta,
                    ' and the term under P0 is added to its ActAlpha. After the loop, Beta is the
                    ' acceptance probability under P1 and ActAlpha the acceptance probability
                    ' under P0.
                    For z = 0 To roundedN
                        ' The fifth statistic is written to T(5).ZCalc when a fifth test exists;
                        ' otherwise it lands in a temporary.
                        If (prop.NumTests >= 5) Then
                            ComputeZStatistics(z, prop.P0, prop.N, prop.T(1).ZCalc, prop.T(2).ZCalc, prop.T(3).ZCalc, prop.T(4).ZCalc, prop.T(5).ZCalc)
                        Else
                            ComputeZStatistics(z, prop.P0, prop.N, prop.T(1).ZCalc, prop.T(2).ZCalc, prop.T(3).ZCalc, prop.T(4).ZCalc, 0.0)
                        End If
                        ' lbeta and sbeta limit each CachedBinomialCdf call to once per count z,
                        ' made on the first test that accepts; later accepting tests reuse
                        ' betacorrected and power1powercorrected. If no test accepts at z, neither
                        ' call is made.
                        lbeta = 0
                        sbeta = 0
                        For TEST = 1 To prop.NumTests
                            done = 0
                            ' A test accepts (done = 1) when its statistic lies on the
                            ' non-rejecting side of its cutoff: at or below ZCrit for GreaterThan,
                            ' at or above it for LessThan, and within [-ZCrit, ZCrit] for
                            ' NotEqual. For example, ZCalc 1.2 against ZCrit 1.96 accepts under
                            ' NotEqual.
                            Select Case accept.AltHypo
                                Case ZENDEZO.Enums._AltHypo.GreaterThan
                                    If prop.T(TEST).ZCalc <= prop.T(TEST).ZCrit Then done = 1

                                Case ZENDEZO.Enums._AltHypo.LessThan
                                    If prop.T(TEST).ZCalc >= prop.T(TEST).ZCrit Then done = 1

                                Case ZENDEZO.Enums._AltHypo.NotEqual
                                    If prop.T(TEST).ZCalc >= -prop.T(TEST).ZCrit And prop.T(TEST).ZCalc <= prop.T(TEST).ZCrit Then done = 1

                            End Select
                            If (done = 1) Then
                                If (lbeta = 0) Then
                                    lbeta = 1
                                    betacorrected = BinomialFunctions.CachedBinomialCdf(0, z, roundedN, prop.P1)
                                End If
                                If (sbeta = 0) Then
                                    sbeta = 1
                                    power1powercorrected = BinomialFunctions.CachedBinomialCdf(0, z, roundedN, prop.P0)
                                End If
                                prop.T(TEST).Beta = prop.T(TEST).Beta + betacorrected
                                prop.T(TEST).ActAlpha = prop.T(TEST).ActAlpha + power1powercorrected
                            End If
                        Next TEST
                    Next z

                    'cap values at 1.0
                    For TEST = 1 To prop.NumTests
                        ' Sums above 1 are capped before conversion. Power becomes 1 - Beta, and
                        ' ActAlpha is turned from the accepted mass under P0 into its complement:
                        ' an accepted mass of 0.962 gives ActAlpha 0.038.
                        If (prop.T(TEST).Beta > 1.0) Then prop.T(TEST).Beta = 1.0
                        prop.T(TEST).Power = 1.0 - prop.T(TEST).Beta
                        If (prop.T(TEST).ActAlpha > 1.0) Then prop.T(TEST).ActAlpha = 1.0
                        prop.T(TEST).ActAlpha = 1.0 - prop.T(TEST).ActAlpha
                    Next TEST

                End If

                ' The selected test's three values, ActAlpha included, are copied out. For
                ' WhichTest = 0, this is the ActAlpha that SetCriticalValues stored in T(0).
                prop.BetaTrial = prop.T(accept.WhichTest).Beta
                prop.PowerTrial = prop.T(accept.WhichTest).Power
                prop.ActAlpha = prop.T(accept.WhichTest).ActAlpha
            End If
        End Sub

        ''' <summary>
        ''' Computes five statistics for an observed count z out of N against p0 and writes them
        ''' through the ByRef outputs. ComputeProportionPower calls it once per count and compares
        ''' each result with the matching ZCrit. For N &lt;= 0 or p0 outside (0, 1), all five are 0
        ''' and no spread is computed, so no division by a zero spread can occur.
        ''' </summary>
        Public Sub ComputeZStatistics(ByRef z As Integer, ByRef p0 As Double, ByRef N As Double, ByRef zcalc1 As Double, ByRef zcalc2 As Double, ByRef zcalc3 As Double, ByRef zcalc4 As Double, ByRef ZCalc5 As Double)

            Dim op0 As Double
            Dim zb As Double

            If N <= 0.0 Or p0 <= 0.0 Or p0 >= 1.0 Then
                zcalc1 = 0.0
                zcalc2 = 0.0
                zcalc3 = 0.0
                zcalc4 = 0.0
                ZCalc5 = 0.0
                Exit Sub
            End If
            'compute op0 and zb
            Dim p As Double = z / N
            ' op0 replaces z / N at the two extremes so that spreads built from op0 * (1 - op0)
            ' are never 0. For N = 20, z = 0 gives 0.025 and z = 20 gives 0.975, while z = 5 keeps
            ' 0.25. zcalc1 still uses the raw p.
            If (z = 0) Then
                op0 = 0.5 / N
            ElseIf (z = CInt(N)) Then
                op0 = 1.0 - 0.5 / N
            Else
                op0 = p
            End If
            Dim varp0r As Double
            Dim varrootpo As Double = Math.Sqrt(p0 * (1.0 - p0) / N)           ' standard error under H0
            Dim varp As Double
            Dim varpnormal As Double
            ' For N of at least 1, the spreads come from op0: varp divides by N, and varpnormal
            ' divides by N - 1, falling back to varp at exactly N = 1, where N - 1 is 0. For N
            ' below 1, both use the p0-based spread.
            If N >= 1.0 Then
                varp0r = op0 * (1.0 - op0)      ' variance
                varp = Math.Sqrt(varp0r / N)
                If N > 1 Then
                    varpnormal = Math.Sqrt(varp0r / (N - 1.0))
                Else
                    varpnormal = varp
                End If
            Else
                varp = varrootpo
                varpnormal = varrootpo
            End If

            ' zb is a shift of 0.5 / N pointing from op0 toward p0: positive when op0 <= p0 and
            ' negative above it (±0.025 for N = 20). It is dropped when op0 already lies within
            ' that distance of p0, so adding it never carries a statistic past zero.
            If op0 <= p0 Then
                zb = 0.5 / N        'continuity correction
            Else
                zb = -0.5 / N
            End If
            If Math.Abs(op0 - p0) < Math.Abs(zb) Then zb = 0
            ' Worked case p0 = 0.5, N = 20, z = 5: op0 = 0.25, zb = 0.025 and the p0 spread is
            ' 0.1118, giving zcalc1 = -2.236 and zcalc2 = -2.012. varp = 0.0968 gives zcalc3 =
            ' -2.582 and zcalc4 = -2.324. varpnormal = 0.0993 gives ZCalc5 = -2.517.
            zcalc1 = (p - p0) / varrootpo
            zcalc2 = (op0 - p0 + zb) / varrootpo
            zcalc3 = (op0 - p0) / varp
            zcalc4 = (op0 - p0 + zb) / varp
            ZCalc5 = (op0 - p0) / varpnormal
        End Sub

        ''' <summary>
        ''' One step of a bracketing search on a trial value. It narrows [lowerN, upperN] around
        ''' trialN depending on whether powerValue is above or below targetPower, sets status to -1
        ''' when the search should stop, shifts the trial history, and appends a progress line to
        ''' the panel's notes. Every bracket, history and status argument is ByRef and carries the
        ''' search state between calls.
        ''' </summary>
        Public Sub WriteIterationNotes(ByRef powerValue As Double, ByRef targetPower As Double, ByRef searchMode As Integer, ByRef upperN As Double, ByRef lowerN As Double, ByRef trialN As Double, ByRef status As Integer, ByRef previousN As Double, ByRef lastN As Double, ByRef iteration As Integer, ByRef maxIterations As Double, ByRef cpanel As ZENDEZO.PanelFrm)

            ' CInt of a Boolean gives -1 for True and 0 for False, so above and below are each -1
            ' or 0 and are tested with <> 0. Power exactly equal to the target leaves both at 0,
            ' which ends the search.
            Dim above As Integer = CInt(powerValue - targetPower > 0.0)
            Dim below As Integer = CInt(powerValue - targetPower < 0.0)

            ' searchMode 2 swaps the two flags, reversing which end of the bracket moves: power
            ' above the target then raises lowerN instead of lowering upperN.
            If (searchMode = 2) Then
                SpecialFunctions.SwapIntegers(above, below)
            End If

            ' The bracket only tightens: upperN can move down to trialN but never up, and lowerN
            ' can move up but never down. A bracket of [10, 200] with trialN 80 and power above
            ' target becomes [10, 80].
            If (above <> 0) Then
                If (upperN > trialN) Then
                    upperN = trialN
                End If
            ElseIf (below <> 0) Then
                If (lowerN < trialN) Then
                    lowerN = trialN
                End If
            Else
                status = -1
            End If

            ' previousN holds the trial from two calls back, because it receives lastN only after
            ' this test. A sequence such as 40, 50, 40 therefore stops the search, as does an
            ' iteration count above maxIterations. status is only ever set to -1 here.
            If (previousN = trialN) Then
                status = -1
            End If
            If (iteration > maxIterations) Then
                status = -1
            End If

            previousN = lastN
            lastN = trialN
            With cpanel
                ' The notes line shows the iteration and the bracket after this step's update, and
                ' PollForCancel follows each line.
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(535865) & CStr(iteration) & StringTable.ReadString(535876) & CStr(lowerN) & StringTable.ReadString(535893) & CStr(upperN))
                ChartHelpers.PollForCancel()
            End With
        End Sub

        ''' <summary>
        ''' Links three values by the relation that WhichTransformation selects: 0 copies, 1 adds
        ''' (third = r1 + r2), 2 multiplies (third = r1 * r2), and any other value applies
        ''' responsedata1 as a factor on the odds r2 / (1 - r2). icalc picks the value solved for: 0
        ''' solves thirdvalue, 1 solves responsedata2, and anything else solves responsedata1. ifix
        ''' becomes 1 when a result is raised to 1E-8, 2 when it is lowered to 0.99999999, and 0
        ''' otherwise.
        ''' </summary>
        Public Sub ConvertPowerParameter(ByRef icalc As Integer, ByRef WhichTransformation As Integer, ByRef responsedata1 As Double, ByRef responsedata2 As Double, ByRef thirdvalue As Double, ByRef ifix As Integer)

            ifix = 0
            If (icalc = 0) Then
                ' A -1.7E+308 input is passed straight through to the output, so that value is
                ' never run through the arithmetic.
                If (responsedata1 = -1.7E+308) Then
                    thirdvalue = -1.7E+308
                    Exit Sub
                End If
                Select Case WhichTransformation
                    Case 0
                        thirdvalue = responsedata1
                    ' Additive and multiplicative results are kept inside (0, 1). After a clamp,
                    ' responsedata1 is solved back from the clamped value so that all three stay
                    ' consistent. For example, r1 = 0.3 and r2 = 0.8 give 1.1, which is clamped to
                    ' 0.99999999; r1 becomes 0.19999999 and ifix = 2.
                    Case 1
                        thirdvalue = responsedata1 + responsedata2
                        If (thirdvalue <= 0.0) Then
                            thirdvalue = 0.00000001
                            responsedata1 = thirdvalue - responsedata2
                            ifix = 1
                        End If
                        If (thirdvalue >= 1.0) Then
                            thirdvalue = 0.99999999
                            responsedata1 = thirdvalue - responsedata2
                            ifix = 2
                        End If
                    Case 2
                        thirdvalue = responsedata1 * responsedata2
                        If (thirdvalue <= 0.0) Then
                            thirdvalue = 0.00000001
                            responsedata1 = thirdvalue / responsedata2
                            ifix = 1
                        End If
                        If (thirdvalue >= 1.0) Then
                            thirdvalue = 0.99999999
                            responsedata1 = thirdvalue / responsedata2
                            ifix = 2
                        End If
                    ' Odds form: r1 = 2 and r2 = 0.2 give odds 0.25, times 2 is 0.5, converted
                    ' back as 0.5 / 1.5 = 0.333. This case has no clamp.
                    Case Else
                        thirdvalue = responsedata1 * responsedata2 / (1.0 - responsedata2)
                        thirdvalue = thirdvalue / (1.0 + thirdvalue)
                End Select
                Exit Sub
            End If
            If (icalc = 1) Then
                If (responsedata1 = -1.7E+308) Then
                    responsedata2 = -1.7E+308
                    Exit Sub
                End If
                ' Each case inverts its relation for responsedata2. Continuing the odds example,
                ' r1 = 2 and third = 0.3333 give 0.3333 / 0.6667 = 0.5, halved to 0.25, then 0.25
                ' / 1.25 = 0.2. In the multiplicative case, r1 = 0 sets r2 to 1.0, which the clamp
                ' below lowers to 0.99999999 with ifix = 2.
                Select Case WhichTransformation
                    Case 0
                        responsedata2 = responsedata1
                    Case 1
                        responsedata2 = thirdvalue - responsedata1
                    Case 2
                        If (responsedata1 <> 0.0) Then
                            responsedata2 = thirdvalue / responsedata1
                        Else
                            responsedata2 = 1.0
                        End If
                    Case Else
                        responsedata2 = 1.0 / responsedata1 * thirdvalue / (1.0 - thirdvalue)
                        responsedata2 = responsedata2 / (1.0 + responsedata2)
                End Select
                ' Unlike the icalc = 0 path, this clamp applies after every transformation,
                ' identity included, and it does not solve the other values back.
                If (responsedata2 <= 0.0) Then
                    responsedata2 = 0.00000001
                    ifix = 1
                End If
                If (responsedata2 >= 1.0) Then
                    responsedata2 = 0.99999999
                    ifix = 2
                End If
            Else
                ' Solving for responsedata1 needs both other values; either one at -1.7E+308 gives
                ' -1.7E+308. The odds case requires thirdvalue < 1 and 0 < responsedata2 < 1, and
                ' returns -1.7E+308 otherwise. Third 0.3333 with r2 0.2 gives 0.5 / 0.25 = 2. No
                ' clamp applies on this path.
                If (responsedata2 = -1.7E+308 Or thirdvalue = -1.7E+308) Then
                    responsedata1 = -1.7E+308
                    Exit Sub
                End If
                Select Case WhichTransformation
                    Case 0
                        responsedata1 = thirdvalue
                    Case 1
                        responsedata1 = thirdvalue - responsedata2
                    Case 2
                        If (responsedata2 <> 0.0) Then
                            responsedata1 = thirdvalue / responsedata2
                        Else
                            responsedata1 = -1.7E+308
                        End If
                    Case Else
                        If (thirdvalue < 1.0 And responsedata2 < 1.0 And responsedata2 > 0.0) Then
                            responsedata1 = thirdvalue / (1.0 - thirdvalue)
                            responsedata1 = responsedata1 / (responsedata2 / (1.0 - responsedata2))
                        Else
                            responsedata1 = -1.7E+308
                        End If
                End Select
            End If

        End Sub

        ''' <summary>
        ''' Overwrites ChartType.Interactive and ChartType.PowerDisplay with the fixed codes 25 and
        ''' 26 on every call, whatever they held before.
        ''' </summary>
        Public Sub ApplyDefaultChartSettings(ByRef nump As Integer, ByRef ChartType As Reporting2.PassChartType, ByRef PlotTypePass As Reporting2.PassPlotTypePASS, ByRef ParmBoxObjType() As Reporting2.PanelObjType)

            ChartType.Interactive = 25
            ChartType.PowerDisplay = 26

        End Sub

        ''' <summary>
        ''' Splits the results held in PlotTypePass into one scatter plot per combination of the
        ''' parameters that hold no axis or legend role, and shows each plot through
        ''' PlotRenderer3.ShowScatterPlotDialog. It settles the roles, counts combinations in numx,
        ''' steps through them with the NumVarx counter, and turns each matching result column j
        ''' into a point. The title comes from the last matching column.
        ''' </summary>
        Public Sub BuildPowerPlots(ByRef prefix As String, ByRef PlotTypePass As Reporting2.PassPlotTypePASS, ByRef VarListId As Integer, ByRef VariableList() As String, ByRef ParmBoxObjType() As Reporting2.PanelObjType, ByRef cpanel As ZENDEZO.PanelFrm)

            If (PlotTypePass.ShowPlots = 0) Then Return    'No plots

            ' The Z axis index is cleared on every call, so the iZAxisParm comparisons in the
            ' loops below never match a parameter index from 1 to NP.
            PlotTypePass.iZAxisParm = 0

            ' A clash between roles is settled by clearing the later one: X gives way to Y, and
            ' the legend gives way to either. AssignParameterIndexes then fills any cleared role
            ' from the remaining parameters, receiving the legend in its IndexOverlay slot.
            If (PlotTypePass.iXAxisParm = PlotTypePass.iYAxisParm) Then PlotTypePass.iXAxisParm = 0
            If (PlotTypePass.iLegendParm = PlotTypePass.iYAxisParm) Then PlotTypePass.iLegendParm = 0
            If (PlotTypePass.iLegendParm = PlotTypePass.iXAxisParm) Then PlotTypePass.iLegendParm = 0

            Dim maxPoints As Integer
            Dim JX As Integer
            Dim sp As LegendStructures.SpInParmsType
            Dim i As Integer
            Dim Overlay As Integer = 0
            Call AssignParameterIndexes(PlotTypePass.NP, PlotTypePass.Num, PlotTypePass.iYAxisParm, PlotTypePass.iXAxisParm, PlotTypePass.iLegendParm, Overlay, PlotTypePass.IgnoreXAxis, 0, PlotTypePass.jStartAxes)
            ' With ShowWhen IfNeeded, plotting happens only when the X-axis parameter has more
            ' than one value. imulti can count only that one parameter, so it ends as 0 or 1.
            If (PlotTypePass.ShowWhen = ZENDEZO.EnumsFromPASS._PlotShowType.IfNeeded) Then
                Dim imulti As Integer = 0
                For i = 1 To PlotTypePass.NP
                    If (PlotTypePass.Num(i) > 1 And i = PlotTypePass.iXAxisParm) Then imulti = imulti + 1
                Next i
                If (imulti < 1) Then Return
            End If
            Dim numx() As Integer
            Dim nump As Integer
            Dim numsize As Integer
            Dim j As Integer
            Dim subtotal As Integer
            ReDim numx(PlotTypePass.NP)
            ' numx(i) is the number of values parameter i takes, forced to 1 for the roles drawn
            ' inside a plot, and numsize is their product, the number of passes. For example, NP =
            ' 4 and Num = 3, 5, 2, 4 with Y = 1, X = 2 and legend = 3 give numx = 1, 1, 1, 4 and
            ' four passes.
            For i = 1 To PlotTypePass.NP
                numx(i) = PlotTypePass.Num(i)
                If (i = PlotTypePass.iLegendParm) Then numx(i) = 1
                If (i = PlotTypePass.iYAxisParm) Then numx(i) = 1
                If (i = PlotTypePass.iXAxisParm) Then numx(i) = 1      'x axis
                If (i = PlotTypePass.iZAxisParm) Then numx(i) = 1
            Next i
            Dim NumVarx() As Integer
            ' NumVarx holds the current combination, one position per parameter, starting at all
            ' 1s. AdvanceCounter at the end of each pass moves it on like an odometer, with the
            ' last parameter changing fastest.
            ReDim NumVarx(PlotTypePass.NP)
            numsize = 1
            For i = 1 To PlotTypePass.NP
                numsize = numsize * numx(i)
                NumVarx(i) = 1
            Next i
            nump = 0
            Dim iloop As Integer
            For iloop = 1 To numsize
                nump = nump + 1
                ' iloopx is allocated afresh on each pass, so columns from the previous
                ' combination never carry over; nsub counts how many entries are filled.
                Dim iloopx(PlotTypePass.NumJs) As Integer
                Dim nsub As Integer = 0
                ' Column j belongs to this plot when every free parameter's Indx equals its
                ' NumVarx position. subtotal counts those matches and must equal NP minus the
                ' excluded roles (3, or 4 for Var4_3D). In the example above, NP - 3 = 1, so only
                ' the fourth parameter must match. The group-sequential case requires one match
                ' more.
                For j = 1 To PlotTypePass.NumJs
                    subtotal = 0
                    For i = 1 To PlotTypePass.NP
                        If (PlotTypePass.Indx(i, j) = NumVarx(i) And
                        (Not PlotTypePass.iLegendParm = i) And
                        (Not PlotTypePass.iYAxisParm = i) And
                        (Not PlotTypePass.iXAxisParm = i) And
                        (Not PlotTypePass.iZAxisParm = i)) Then subtotal = subtotal + 1
                    Next i
                    If (PlotTypePass.GroupSequentialSolveForAdjustIndex > 0 And PlotTypePass.iYAxisParm = PlotTypePass.GroupSequentialSolveForAdjustIndex) Then
                        If (subtotal = (PlotTypePass.NP + 1 - If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var4_3D, 4, 3))) Then
                            nsub = nsub + 1
                            iloopx(nsub) = j
                        End If
                    Else       'usual plot
                        If (subtotal = (PlotTypePass.NP - If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var4_3D, 4, 3))) Then
                            nsub = nsub + 1
                            iloopx(nsub) = j
                        End If

                    End If
                Next j
                ' A combination with no matching column draws nothing, but the counter still
                ' advances at the end of the pass.
                If (nsub > 0) Then
                    sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
                    sp.Overlay = 0
                    ' The plot subtype and display switches always come from entry 17 of
                    ' ParmBoxObjType.
                    With ParmBoxObjType(17)

                        sp.PlotSubType = .PlotSubType
                        sp.ShowRadiusPct = .ShowRadiusPct
                        sp.ShowAlpha = .ShowAlpha
                        sp.ShowNoInt = .ShowNoInt

                    End With

                    ' Point storage is sized for the worst case, groups times X values times
                    ' num_z, and cut to the rows actually filled once the loop ends.
                    sp.NumGroups = SpecialFunctions.Add(PlotTypePass.Num(PlotTypePass.iLegendParm), 1)
                    Dim num_z As Integer = SpecialFunctions.Add(PlotTypePass.Num(PlotTypePass.iZAxisParm), 1)

                    maxPoints = sp.NumGroups * PlotTypePass.Num(PlotTypePass.iXAxisParm) * num_z
                    ReDim sp.GroupName(sp.NumGroups)
                    sp.NumRows = 0
                    Dim LocP As LegendStructures.PlotArrayType()
                    ReDim LocP(maxPoints)
                    Dim LocIex As Integer
                    ' Each matching column becomes one point. X comes from the X parameter, and Y
                    ' from the Y parameter, or from PowerId in the group-sequential case. Z comes
                    ' from the legend parameter, or is 0 when the legend has no values. GroupName
                    ' at the legend's Indx is rewritten for every point, so the last column in
                    ' each group sets its label.
                    For LocIex = 1 To nsub
                        JX = iloopx(LocIex)
                        Dim IndexL As Integer = PlotTypePass.Indx(PlotTypePass.iLegendParm, JX)

                        Dim LocXValue As Double = GetPlotValue(JX, PlotTypePass.iXAxisParm, PlotTypePass)
                        Dim LocYValue As Double
                        If (PlotTypePass.GroupSequentialSolveForAdjustIndex > 0 And PlotTypePass.iYAxisParm = PlotTypePass.GroupSequentialSolveForAdjustIndex) Then
                            LocYValue = GetPlotValue(JX, PlotTypePass.PowerId, PlotTypePass)
                        Else         'usual plot
                            LocYValue = GetPlotValue(JX, PlotTypePass.iYAxisParm, PlotTypePass)
                        End If
                        Dim LocZValue As Double
                        If (PlotTypePass.Num(PlotTypePass.iLegendParm) = 0) Then
                            LocZValue = 0
                        Else
                            LocZValue = GetPlotValue(JX, PlotTypePass.iLegendParm, PlotTypePass)
                        End If
                        Dim LocFrequency As Double = LocZValue
                        sp.NumRows = sp.NumRows + 1
                        sp.GroupName(IndexL) = FormatGroupLabel(JX, LocFrequency, PlotTypePass)
                        With LocP(sp.NumRows)
                            .X = LocXValue
                            .Y = LocYValue
                            .Z = LocZValue
                            .Group = IndexL
                            .F = 1.0
                            .W = 1.0
                        End With
                    Next LocIex
                    ReDim Preserve LocP(sp.NumRows)
                    sp.EditInteractive = PlotTypePass.Interactive
                    Select Case PlotTypePass.TitleType
                        Case 2
                            ' Labels are built from JX as the loop left it, i.e. the last matching
                            ' column. TitleType 2 selects the variant that prefers G text and uses
                            ' LabelIdStr captions.
                            Call BuildIdLabels(JX, sp, PlotTypePass)
                        Case Else
                            Call BuildPlotLabels(JX, sp, PlotTypePass)
                    End Select

                    ' LabelT is then replaced by the first title part alone (TextLabel1),
                    ' discarding the joined form the label builders wrote, and TitleAddText is
                    ' appended to the second part.
                    sp.Labels.LabelT = sp.Labels.TextLabel1
                    sp.Labels.TextLabel2 = sp.Labels.TextLabel2 + PlotTypePass.TitleAddText

                    Call PlotRenderer3.ShowScatterPlotDialog(sp, LocP, VarListId, VariableList, prefix, cpanel)

                End If

                Dim junk As Integer
                ' AdvanceCounter carries into lower positions on its own, so the first call, at
                ' NP, normally succeeds and ends this loop. It returns False only when every
                ' position is already at its maximum, after the final combination.
                For junk = PlotTypePass.NP To 1 Step -1
                    If (AdvanceCounter(junk, PlotTypePass.NP, NumVarx, numx)) Then Exit For
                Next junk

            Next iloop

        End Sub

        ''' <summary>
        ''' Lays out the plot-options panel through LayoutPlotPanel with the stage NotStarted, so
        ''' the two-argument Push form is used. topmargin defaults to 150, the value at which
        ''' LayoutPlotPanel's offset otherspace is 0.
        ''' </summary>
        Public Sub RenderPlotPanel(ByVal ncmd As Integer, ByVal PlotTitleInfo As Distributions.DefaultSettings, ByRef VariableList() As String, ByRef gto As PanelLoader.LayoutState, Optional ByVal topmargin As Integer = 150)

            LayoutPlotPanel(ncmd, PlotTitleInfo, VariableList, gto, topmargin, Distributions.DefaultSettings.ProgressStage.NotStarted)

        End Sub

        ''' <summary>
        ''' Applies defaults to PlotTitleInfo and then builds the panel's controls through gto in a
        ''' fixed order. Each builder's result is stored in VariableList at the slot named by a
        ''' PlotTitleInfo field, and seven of those slots are finally registered with AddExtra.
        ''' </summary>
        Private Sub LayoutPlotPanel(ByVal ncmd As Integer, ByVal PlotTitleInfo As Distributions.DefaultSettings, ByRef VariableList() As String, ByRef gto As PanelLoader.LayoutState, ByVal topmargin As Integer, ByVal UseMacro As Distributions.DefaultSettings.ProgressStage)

            ' Both default calls run before any field is read, because every VariableList index
            ' and several control values below come from PlotTitleInfo fields.
            PlotTitleInfo.ApplyStandardDefaults()

            PlotTitleInfo.FillZeroFields(ncmd)

            If (UseMacro <> Distributions.DefaultSettings.ProgressStage.NotStarted) Then
                Call gto.Push(140, topmargin, -2)
            Else
                Call gto.Push(140, topmargin)
            End If
            ' otherspace is how far topmargin exceeds 150, and it shifts the later section.
            ' topmargin 150 puts the cursor at 310, while 190 (otherspace 40) puts it at 290. The
            ' subheading receives LimitValue(300 + otherspace, 340).
            Dim otherspace As Integer = topmargin - 150

            VariableList(PlotTitleInfo.TopMarginDefault) = gto.BuildHeadingPanel(StringTable.ReadString(535910), 0, 0, 0)
            ' This SaveState is matched by RestoreState after the TickSpacing checkbox.
            ' CaptureSnapshot(True) before that checkbox is matched by RestoreSnapshot(True) after
            ' the last numeric line, and Deactivate/Activate wrap single builders. Moving a
            ' builder across any of these calls changes the state it is built in.
            gto.SaveState()
            VariableList(PlotTitleInfo.LegendFontSize) = gto.BuildCheckBox(StringTable.ReadString(535927), 1, 3111, 0, CStr(PlotTitleInfo.SymbolSize2) & StringTable.ReadString(535946), 0, 0)

            VariableList(PlotTitleInfo.SymbolSize2) = gto.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(535951), 0, 1685, 3112, 173, gto.Padding + 23, 47, "", 0, 0, 0)

            VariableList(PlotTitleInfo.TickLength) = gto.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroupsConnected, PlotTitleInfo.TickSpacing, VariableList, 0, 0, 0, 0)

            gto.Deactivate()

            gto.CaptureSnapshot(True)
            VariableList(PlotTitleInfo.TickSpacing) = gto.BuildCheckBox(StringTable.ReadString(535962), 0, 3113, 166, "", 0, 0)
            gto.Activate()
            gto.RestoreState()
            gto.SetCursorTop(CInt(310 - otherspace / 2))
            VariableList(PlotTitleInfo.BottomMarginDefault) = gto.BuildSubHeadingPanel(StringTable.ReadString(535981), SpecialFunctions.LimitValue(300 + otherspace, 340), 0, 0, 0)

            VariableList(PlotTitleInfo.AxisFontSize) = gto.BuildLabel(StringTable.ReadString(536034), 0, 0, 0, 0)

            gto.Deactivate()
            VariableList(PlotTitleInfo.AxisLabelSize) = gto.BuildLabel(StringTable.ReadString(536071), gto.Padding + gto.LabelWidth - 3, 0, 0, 0)
            gto.Activate()

            ' Both numeric lines also take topmargin as an argument, so they move with it along
            ' with the cursor set above.
            VariableList(PlotTitleInfo.LabelOffsetX) = gto.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(536114), 0, PlotTitleInfo.DecimalRptProbs2, 3114, topmargin, 0, 0, "", 0, 0, 0)
            VariableList(PlotTitleInfo.LabelOffsetY) = gto.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(536155), 0, PlotTitleInfo.DecimalMeans3, 3115, topmargin, 0, 0, "", 0, 0, 0)

            gto.RestoreSnapshot(True)

            ' AddExtra lists, in build order, every slot filled above except the TopMarginDefault
            ' heading and the two axis labels.
            gto.AddExtra(New Integer() {PlotTitleInfo.LegendFontSize, PlotTitleInfo.SymbolSize2, PlotTitleInfo.TickLength, PlotTitleInfo.TickSpacing, PlotTitleInfo.BottomMarginDefault, PlotTitleInfo.LabelOffsetX, PlotTitleInfo.LabelOffsetY})

        End Sub

        ''' <summary>
        ''' Merges a requested direction with the side on which replicationmean falls relative to
        ''' refmeanHo. UpAndDown is kept as is. Otherwise a mean above the reference gives Up, or
        ''' UpAndDown if Down was requested, and a mean at or below it gives Down, or UpAndDown if
        ''' Up was requested. So Down with 5 against 3 gives UpAndDown, and Down with 3 against 3
        ''' gives Down.
        ''' </summary>
        Public Function CombineHypoDirection(ByVal replicationmean As Double, ByVal refmeanHo As Double, ByVal altdirtype As ZENDEZO.EnumsFromPASS._AltHypoDirection2) As ZENDEZO.EnumsFromPASS._AltHypoDirection2
            Select Case altdirtype
                Case ZENDEZO.EnumsFromPASS._AltHypoDirection2.UpAndDown
                    Return ZENDEZO.EnumsFromPASS._AltHypoDirection2.UpAndDown
                Case Else
                    If (replicationmean > refmeanHo) Then
                        If (altdirtype = ZENDEZO.EnumsFromPASS._AltHypoDirection2.Down) Then
                            Return ZENDEZO.EnumsFromPASS._AltHypoDirection2.UpAndDown
                        Else
                            Return ZENDEZO.EnumsFromPASS._AltHypoDirection2.Up
                        End If
                    Else
                        If (altdirtype = ZENDEZO.EnumsFromPASS._AltHypoDirection2.Up) Then
                            Return ZENDEZO.EnumsFromPASS._AltHypoDirection2.UpAndDown
                        Else
                            Return ZENDEZO.EnumsFromPASS._AltHypoDirection2.Down
                        End If
                    End If
            End Select
        End Function

        ''' <summary>
        ''' Fills whichever of IndexX, IndexOverlay and Overlay are 0 from up to three candidate
        ''' parameters, taken in the order ArgSortInts returns for the numx counts. Candidates
        ''' exclude any index already holding a role and any index below jFirstCombination. Each
        ''' empty role takes the first unused candidate, IndexX skipping IgnoreXAxis and
        ''' IndexOverlay skipping IgnoreYAxis.
        ''' </summary>
        Public Sub AssignParameterIndexes(ByVal NX As Integer, ByRef numx() As Integer, ByRef IndexY As Integer, ByRef IndexX As Integer, ByRef IndexOverlay As Integer, Optional ByRef Overlay As Integer = 0, Optional ByVal IgnoreXAxis As Integer = 0, Optional ByVal IgnoreYAxis As Integer = 0, Optional ByVal jFirstCombination As Integer = 0)

            ' Returns at once when all three roles are already set.
            If (IndexX > 0 And IndexOverlay > 0 And Overlay > 0) Then Exit Sub

            Dim cnt As Integer
            Dim iXarray() As Integer
            Dim subtotal(3) As Integer
            Dim j As Integer
            Dim i As Integer
            ' A jFirstCombination of 0 means start at 1. Counts before that index become -1 in a
            ' local copy, so the caller's numx is not changed here, and the later >=
            ' jFirstCombination test drops those indexes wherever they sort.
            If (jFirstCombination = 0) Then jFirstCombination = 1
            Dim numx2(NX) As Integer
            For j = 1 To NX
                If (j < jFirstCombination) Then
                    numx2(j) = -1              ' entries before jFirstCombination are skipped
                Else
                    numx2(j) = numx(j)
                End If
            Next j

            Call ArraySorter.ArgSortInts(1, NX, numx2, iXarray)
            For i = 1 To NX
                If (iXarray(i) >= jFirstCombination) Then
                    ' At most three candidates are kept, and the scan stops once the third slot is
                    ' filled; a 0 in subtotal marks an empty slot.
                    If (Not iXarray(i) = IndexY And Not iXarray(i) = IndexX And Not iXarray(i) = IndexOverlay And Not iXarray(i) = Overlay) Then
                        If subtotal(1) = 0 Then
                            subtotal(1) = iXarray(i)
                        ElseIf subtotal(2) = 0 Then
                            subtotal(2) = iXarray(i)
                        ElseIf subtotal(3) = 0 Then
                            subtotal(3) = iXarray(i)
                            Exit For
                        End If
                    End If
                End If
            Next i

            'Find x axis
            If (IndexX = 0) Then
                ' Taking a candidate negates it, so the next role's search, which needs a value
                ' above 0, skips it, and each candidate fills at most one role. Candidates 3, 2, 4
                ' with all roles empty give IndexX = 3, IndexOverlay = 2, Overlay = 4. With
                ' IgnoreXAxis = 3 they give IndexX = 2 and IndexOverlay = 3 instead.
                For cnt = 1 To 3
                    If (subtotal(cnt) > 0 AndAlso subtotal(cnt) <> IgnoreXAxis) Then
                        IndexX = subtotal(cnt)
                        subtotal(cnt) = subtotal(cnt) * -1
                        Exit For
                    End If
                Next cnt
            End If
            If (IndexOverlay = 0) Then
                For cnt = 1 To 3
                    If (subtotal(cnt) > 0 AndAlso subtotal(cnt) <> IgnoreYAxis) Then
                        IndexOverlay = subtotal(cnt)
                        subtotal(cnt) = subtotal(cnt) * -1
                        Exit For
                    End If
                Next cnt
            End If
            If (Overlay = 0) Then
                For cnt = 1 To 3
                    If (subtotal(cnt) > 0) Then
                        Overlay = subtotal(cnt)
                        subtotal(cnt) = subtotal(cnt) * -1
                        Exit For
                    End If
                Next cnt
            End If
        End Sub

        ''' <summary>
        ''' Returns the plotted value of parameter IndexAxis at column JX. For the power parameter,
        ''' Power0 shows the stored value and Beta1 shows it through
        ''' ChartTitleBuilder.ComplementValue. Both read TargetBetaPower by Indx when
        ''' UseTargetBetaPower is set and that parameter is the legend. Any other PowerDisplay
        ''' returns 0. Every other parameter goes through GetPlotParamValue.
        ''' </summary>
        Public Function GetPlotValue(ByVal JX As Integer, ByVal IndexAxis As Integer, ByRef PlotTypePass As Reporting2.PassPlotTypePASS) As Double

            If (IndexAxis = PlotTypePass.PowerId) Then
                Select Case PlotTypePass.PowerDisplay
                    Case ZENDEZO.EnumsFromPASS._PowerInputType.Power0
                        If (PlotTypePass.UseTargetBetaPower) Then
                            If (IndexAxis = PlotTypePass.iLegendParm) Then
                                Return PlotTypePass.TargetBetaPower(PlotTypePass.Indx(IndexAxis, JX))
                            Else
                                Return PlotTypePass.D(IndexAxis, JX)
                            End If
                        Else
                            Return PlotTypePass.D(IndexAxis, JX)
                        End If
                    Case ZENDEZO.EnumsFromPASS._PowerInputType.Beta1  'Type II error
                        If (PlotTypePass.UseTargetBetaPower) Then
                            If (IndexAxis = PlotTypePass.iLegendParm) Then
                                Return ChartTitleBuilder.ComplementValue(PlotTypePass.TargetBetaPower(PlotTypePass.Indx(IndexAxis, JX)))
                            Else
                                Return ChartTitleBuilder.ComplementValue(PlotTypePass.D(IndexAxis, JX))
                            End If
                        Else
                            Return ChartTitleBuilder.ComplementValue(PlotTypePass.D(IndexAxis, JX))
                        End If
                    Case Else
                End Select
                Return 0      'error return zero
            End If

            Return GetPlotParamValue(JX, IndexAxis, PlotTypePass)

        End Function

        ''' <summary>
        ''' Gives the label text for one legend group. Categorical input with the legend on
        ''' parameter 1 uses that column's G text when the legend has more than one value, and the
        ''' fixed entry 200787 when it has one. Every other case formats LocFrequency with the row
        ''' format picked by the legend's iFmt.
        ''' </summary>
        Public Function FormatGroupLabel(ByVal JX As Integer, ByVal LocFrequency As Double, ByRef PlotTypePass As Reporting2.PassPlotTypePASS) As String

            Select Case PlotTypePass.PlotDataInputType
                Case ZENDEZO.EnumsFromPASS._PlotDataInputType.CategoricalGroups
                    If (PlotTypePass.iLegendParm = 1) Then
                        If (PlotTypePass.Num(PlotTypePass.iLegendParm) > 1) Then
                            Return PlotTypePass.G(PlotTypePass.iLegendParm, JX)
                        Else
                            Return StringTable.ReadString(200787)
                        End If
                    Else
                        Return ListSamples.FormatNumberValue(LocFrequency, GlobalSettings.RowHeaders(PlotTypePass.iFmt(PlotTypePass.iLegendParm)))
                    End If
                Case Else
                    Return ListSamples.FormatNumberValue(LocFrequency, GlobalSettings.RowHeaders(PlotTypePass.iFmt(PlotTypePass.iLegendParm)))
            End Select

        End Function

        ''' <summary>
        ''' Builds titles and axis captions into the Distributions label fields; BuildPlotLabels
        ''' follows the same steps for the LegendStructures type, line for line. The first part
        ''' names the axes and legend. The second lists every other parameter's value at column JX,
        ''' followed by tail text and TestName. The full title joins the two parts with with1.
        ''' </summary>
        Public Sub BuildPassPlotLabels(ByVal JX As Integer, ByRef sp As Distributions.SpInParmsTypePASS, ByRef PlotTypePass As Reporting2.PassPlotTypePASS)

            Dim starty As String
            Dim pretitle1 As String
            Dim pretitle2 As String
            Dim withlength As Integer
            Dim width As Integer = 80
            Dim with1 As String
            ' with1 is the joining text and withlength the number of characters the end-of-title
            ' trim removes. The two are set as a pair and must stay in step, since the trim cuts
            ' exactly withlength characters when the cut title ends with with1.
            Select Case PlotTypePass.Ct.WithFlag
                Case 3
                    with1 = StringTable.ReadString(306635)
                    withlength = 3
                Case 2
                    with1 = StringTable.ReadString(244243)
                    withlength = 1
                Case 1
                    with1 = StringTable.ReadString(536170)
                    withlength = 5
                Case Else
                    with1 = StringTable.ReadString(306689)
                    withlength = 4
            End Select
            Dim yaxis As String
            Dim xaxis1 As String
            Dim zaxis1 As String
            Dim leg1 As String
            ' With DisplayTotalN set, whichever role the iN1 parameter holds is captioned with
            ' TotalNTitle instead of its own ParmIdStr.
            If (PlotTypePass.DisplayTotalN <> 0) Then   'use the total N title when total N is displayed
                yaxis = If(PlotTypePass.iYAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm))
                xaxis1 = If(PlotTypePass.iXAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm))
                zaxis1 = If(PlotTypePass.iZAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm))
                leg1 = If(PlotTypePass.iLegendParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm))
            Else
                yaxis = PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm)
                xaxis1 = PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm)
                zaxis1 = PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm)
                leg1 = PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm)
            End If
            pretitle1 = ""
            Dim startj As Integer
            ' When the legend has a single value, startj stays 0, so the legend parameter is
            ' listed among the values in the second part. Otherwise the legend is named in the
            ' first part (except for Var3_3D) and left out of the list. Flat_2D omits the Z axis
            ' name.
            If (PlotTypePass.Num(PlotTypePass.iLegendParm) = 1) Then
                startj = 0
                pretitle1 = yaxis & StringTable.ReadString(536181) & xaxis1 & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, StringTable.ReadString(50523), StringTable.ReadString(457931) & zaxis1 & StringTable.ReadString(50523))
            Else
                startj = PlotTypePass.iLegendParm       'put legend in the title

                pretitle1 = yaxis & StringTable.ReadString(536181) & xaxis1 & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, "", StringTable.ReadString(457931) & zaxis1)
                If (Not PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D) Then
                    If (Len(leg1) > 0) Then
                        pretitle1 = pretitle1 & StringTable.ReadString(536190) & leg1 & StringTable.ReadString(50523)
                    End If
                End If
            End If
            If (PlotTypePass.Ct.LeadFlag = 1) Then
                pretitle1 = PlotTypePass.Ct.LeadStr & StringTable.ReadString(50523) & pretitle1
            End If
            ' pretitle2 keeps the finished first part, and pretitle1 is then reused to build the
            ' second.
            pretitle2 = pretitle1
            starty = ""
            pretitle1 = ""

            Dim i As Integer
            Dim LocPowerIval As Double
            Dim LocY2 As Double
            Dim LocPctText As Object
            Dim LocParmIdStr As String
            Dim LocYratio As Double
            For i = 1 To PlotTypePass.NP
                ' A parameter is listed when it holds no role, its value at JX is not -1.7E+308,
                ' and its ParmIdStr is non-empty. Each entry is the separator, the name and entry
                ' 241810, followed by a value chosen by the branches in this order: power, KFlag,
                ' MFlag, non-ratio, two-sample, ratio.
                If (Not i = startj And Not i = PlotTypePass.iYAxisParm And Not i = PlotTypePass.iXAxisParm And Not i = PlotTypePass.iZAxisParm And Not PlotTypePass.D(i, JX) = -1.7E+308) Then
                    If (Len(PlotTypePass.ParmIdStr(i)) > 0) Then
                        ' A two-sample iN1 with DisplayTotalN is captioned TotalNTitle, matching
                        ' the total that the PctFlag 0 branch shows for it.
                        If (PlotTypePass.PlotDataInputType = ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample And i = PlotTypePass.iN1 And PlotTypePass.DisplayTotalN <> 0) Then
                            pretitle1 = pretitle1 & StringTable.ReadString(50523) & PlotTypePass.TotalNTitle & StringTable.ReadString(241810)
                        Else
                            pretitle1 = pretitle1 & StringTable.ReadString(50523) & PlotTypePass.ParmIdStr(i) & StringTable.ReadString(241810)
                        End If
                        ' The power parameter shows its value for Power0 and 1 minus the value
                        ' otherwise, taken from TargetBetaPower by Indx when UseTargetBetaPower is
                        ' set. Unlike GetPlotValue, this does not require the parameter to be the
                        ' legend.
                        If (i = PlotTypePass.PowerId) Then
                            If (PlotTypePass.PowerDisplay = ZENDEZO.EnumsFromPASS._PowerInputType.Power0) Then
                                If (PlotTypePass.UseTargetBetaPower) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.TargetBetaPower(PlotTypePass.Indx(i, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            Else
                                If (PlotTypePass.UseTargetBetaPower) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(1.0 - PlotTypePass.TargetBetaPower(PlotTypePass.Indx(i, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(1.0 - PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            End If

                        ElseIf (PlotTypePass.Ct.KFlag = i) Then          'alpha and power special cases
                            ' A negative value in column Kjt chooses a suffix form. -1 shows KStr
                            ' alone; a whole negative such as -3 shows 3 in format 0 followed by
                            ' KStr; a fractional one such as -0.5 shows 0.5 in the KFmt format,
                            ' then KStr. A non-negative value shows this parameter's own value.
                            ' The MFlag branch repeats this with Mjt and MStr.
                            If (PlotTypePass.D(PlotTypePass.Ct.Kjt, JX) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Kjt, JX) = -1.0) Then
                                    pretitle1 = pretitle1 & PlotTypePass.Ct.KStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)))) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)), GlobalSettings.RowHeaders(0)) & PlotTypePass.Ct.KStr
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.KStr
                                End If
                            Else
                                pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                            End If

                        ElseIf (PlotTypePass.Ct.MFlag = i) Then
                            If (PlotTypePass.D(PlotTypePass.Ct.Mjt, JX) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Mjt, JX) = -1.0) Then
                                    pretitle1 = pretitle1 & PlotTypePass.Ct.MStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)))) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)), GlobalSettings.RowHeaders(0)) & PlotTypePass.Ct.MStr
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.MStr
                                End If
                            Else
                                pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                            End If

                        ElseIf (PlotTypePass.Ct.ARatio = 0 Or Not PlotTypePass.Ct.ARatio = i) Then
                            ' PctFlag 0 shows plain values, and a two-sample iN1 with
                            ' DisplayTotalN shows the total from GetTotalSampleSize. Codes 100 to
                            ' 105 replace a value with another parameter's name for certain pairs
                            ' of index and LimitFlag; 101 with i = 3 and LimitFlag 1 gives entry
                            ' 536199 then ParmIdStr(4). Any other code shows the change against
                            ' D(1, JX) through ComputePercentChange.
                            If (PlotTypePass.Ct.PctFlag = 0) Then
                                If (PlotTypePass.PlotDataInputType = ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample And i = PlotTypePass.iN1 And PlotTypePass.DisplayTotalN <> 0) Then
                                    LocPowerIval = GetTotalSampleSize(JX, PlotTypePass)
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(LocPowerIval, GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If

                            ElseIf (PlotTypePass.Ct.PctFlag = 100) Then
                                If (i = 3 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(295317) & PlotTypePass.ParmIdStr(4)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 101) Then
                                If (i = 3 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(4)
                                ElseIf (i = 4 And PlotTypePass.Ct.LimitFlag = 2) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(3)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 102) Then
                                If (i = 4 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & PlotTypePass.ParmIdStr(3)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 103) Then
                                If (i = 4 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(295317) & PlotTypePass.ParmIdStr(5)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 104) Then
                                If (i = 4 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(5)
                                ElseIf (i = 5 And PlotTypePass.Ct.LimitFlag = 2) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(4)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 105) Then
                                If (i = 1 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(5)
                                ElseIf (i = 5 And PlotTypePass.Ct.LimitFlag = 2) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(4)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            Else
                                ListSamples.ComputePercentChange(PlotTypePass.D(1, JX), PlotTypePass.D(i, JX), PlotTypePass.Ct.Pct(i), PlotTypePass.iFmt(i), PlotTypePass.iFmt(i), LocY2, LocPctText)
                                pretitle1 = pretitle1 & LocPctText
                            End If
                        ElseIf (PlotTypePass.PlotDataInputType = ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample) Then
                            ' For the ratio parameter with two-sample input, the iN1 name is
                            ' appended. With DisplayTotalN, every occurrence of the iN2_R_Perc
                            ' name, entry 241810 and the iN1 name is rewritten with the two names
                            ' swapped, so iN1 comes first.
                            pretitle1 = pretitle1 & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                            If (PlotTypePass.DisplayTotalN <> 0) Then
                                LocParmIdStr = PlotTypePass.ParmIdStr(PlotTypePass.iN2_R_Perc) & StringTable.ReadString(241810) & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                                If (InStr(pretitle1, LocParmIdStr) <> 0) Then
                                    pretitle1 = Replace(pretitle1, LocParmIdStr, PlotTypePass.ParmIdStr(PlotTypePass.iN1) & StringTable.ReadString(241810) & PlotTypePass.ParmIdStr(PlotTypePass.iN2_R_Perc))
                                End If
                            End If
                        Else
                            ' Otherwise the ratio is shown before the iN1 name; with Special = 1
                            ' it is computed from this parameter and the one before it. A ratio
                            ' within 0.0001 of 1 shows the name alone: 1.00005 gives only the
                            ' name, while 2.5 gives 2.5 in the Ct.Fmt format followed by the name.
                            If (PlotTypePass.Ct.Special <> 1) Then              'for special tests only ratios are passed in
                                LocYratio = PlotTypePass.D(i, JX)
                            Else
                                LocYratio = (PlotTypePass.D(i, JX) / PlotTypePass.D(i - 1, JX))
                            End If
                            If (Math.Abs(LocYratio - 1.0) < 0.0001) Then
                                pretitle1 = pretitle1 & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                            Else
                                pretitle1 = pretitle1 & ListSamples.FormatNumberValue(LocYratio, GlobalSettings.RowHeaders(PlotTypePass.Ct.Fmt)) & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                            End If
                        End If

                    End If
                End If
            Next i

            ' NumTails 1, 2 and 203 each add their own tail text; any other value adds only the
            ' separator before TestName.
            Select Case PlotTypePass.Ct.NumTails
                Case 1
                    pretitle1 = pretitle1 & StringTable.ReadString(536204)
                Case 2
                    pretitle1 = pretitle1 & StringTable.ReadString(536223)
                Case 203
                    pretitle1 = pretitle1 & StringTable.ReadString(536242)
                Case Else
                    pretitle1 = pretitle1 & StringTable.ReadString(50523)
            End Select
            pretitle1 = pretitle1 & PlotTypePass.Ct.TestName
            ' trim string down to the length of the page
            pretitle1 = Trim(Left(pretitle1, width))
            ' After the cut to 80 characters, a trailing with1 is removed so the second part never
            ' ends on the joining text. A 95-character text keeps its first 80 characters and, if
            ' those end with with1, loses withlength more.
            If (Right(pretitle1, withlength) = with1) Then
                pretitle1 = Trim(Left(pretitle1, Len(pretitle1) - withlength))
            End If
            starty = pretitle1
            ' ManovaPlot2Flag 1 discards the parameter list and uses TestName alone as the second
            ' part.
            If (PlotTypePass.Ct.ManovaPlot2Flag = 1) Then
                starty = PlotTypePass.Ct.TestName
            End If

            ' The full title is the first part, with1 and the second part, joined by the
            ' entry-50523 separator; an empty with1 leaves a single separator between the parts.
            If (Len(with1) > 0) Then
                pretitle1 = Trim(pretitle2) & StringTable.ReadString(50523) & Trim(with1) & StringTable.ReadString(50523) & Trim(starty)
            Else
                pretitle1 = Trim(pretitle2) & StringTable.ReadString(50523) & Trim(starty)
            End If
            'titles
            sp.Labels.T = Trim(pretitle1)
            sp.Labels.T1 = Trim(pretitle2)
            sp.Labels.T2 = Trim(starty)
            ' Axis labels
            sp.Labels.X = xaxis1
            sp.Labels.Y = yaxis
            sp.Labels.G = leg1
            ' Flat_2D puts the legend caption on the Z label as well. Var3_3D uses the Z caption
            ' there and moves the Y caption onto the group label.
            Select Case PlotTypePass.PlotSubType
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D
                    sp.Labels.Z = leg1
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D
                    sp.Labels.Z = zaxis1
                    If (PlotTypePass.DisplayTotalN <> 0) Then
                        sp.Labels.G = If(PlotTypePass.iYAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, yaxis)
                    Else
                        sp.Labels.G = yaxis
                    End If
                Case Else    ' Var4_3D
                    sp.Labels.Z = zaxis1
            End Select
        End Sub

        ''' <summary>
        ''' Builds the same titles and captions as BuildPassPlotLabels, written to LabelT,
        ''' TextLabel1, TextLabel2, LabelX, LabelY, LabelZ and GroupLabel. BuildPowerPlots calls it
        ''' for any TitleType other than 2 and then overwrites LabelT with TextLabel1.
        ''' </summary>
        Public Sub BuildPlotLabels(ByVal JX As Integer, ByRef sp As LegendStructures.SpInParmsType, ByRef PlotTypePass As Reporting2.PassPlotTypePASS)

            Dim starty As String
            Dim pretitle1 As String
            Dim pretitle2 As String
            Dim withlength As Integer
            Dim width As Integer = 80
            Dim with1 As String
            Select Case PlotTypePass.Ct.WithFlag
                Case 3
                    with1 = StringTable.ReadString(306635)
                    withlength = 3
                Case 2
                    with1 = StringTable.ReadString(244243)
                    withlength = 1
                Case 1
                    with1 = StringTable.ReadString(536170)
                    withlength = 5
                Case Else
                    with1 = StringTable.ReadString(306689)
                    withlength = 4
            End Select
            Dim yaxis As String
            Dim xaxis1 As String
            Dim zaxis1 As String
            Dim leg1 As String

            If (PlotTypePass.DisplayTotalN <> 0) Then   'use the total N title when total N is displayed
                yaxis = If(PlotTypePass.iYAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm))
                xaxis1 = If(PlotTypePass.iXAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm))
                zaxis1 = If(PlotTypePass.iZAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm))
                leg1 = If(PlotTypePass.iLegendParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm))
            Else
                yaxis = PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm)
                xaxis1 = PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm)
                zaxis1 = PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm)
                leg1 = PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm)
            End If

            pretitle1 = ""
            Dim startj As Integer
            If (PlotTypePass.Num(PlotTypePass.iLegendParm) = 1) Then
                startj = 0
                pretitle1 = yaxis & StringTable.ReadString(536181) & xaxis1 & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, StringTable.ReadString(50523), StringTable.ReadString(457931) & zaxis1 & StringTable.ReadString(50523))
            Else
                startj = PlotTypePass.iLegendParm       'put legend in the title

                pretitle1 = yaxis & StringTable.ReadString(536181) & xaxis1 & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, "", StringTable.ReadString(457931) & zaxis1)
                If (Not PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D) Then
                    If (Len(leg1) > 0) Then
                        pretitle1 = pretitle1 & StringTable.ReadString(536190) & leg1 & StringTable.ReadString(50523)
                    End If
                End If

            End If
            If (PlotTypePass.Ct.LeadFlag = 1) Then
                pretitle1 = PlotTypePass.Ct.LeadStr & StringTable.ReadString(50523) & pretitle1
            End If
            pretitle2 = pretitle1

            starty = ""
            pretitle1 = ""

            Dim i As Integer
            Dim LocPowerIval As Double
            Dim LocY2 As Double
            Dim LocPctText As Object
            Dim LocParmIdStr As String
            Dim LocYratio As Double
            For i = 1 To PlotTypePass.NP
                ' The skip test, the branch order and the value formats match BuildPassPlotLabels.
                ' Values come from column JX and use RowHeaders formats throughout, whereas both
                ' Id builders use ColumnHeaders.
                If (Not i = startj And Not i = PlotTypePass.iYAxisParm And Not i = PlotTypePass.iXAxisParm And Not i = PlotTypePass.iZAxisParm And Not PlotTypePass.D(i, JX) = -1.7E+308) Then
                    If (Len(PlotTypePass.ParmIdStr(i)) > 0) Then
                        If (PlotTypePass.PlotDataInputType = ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample And i = PlotTypePass.iN1 And PlotTypePass.DisplayTotalN <> 0) Then
                            pretitle1 = pretitle1 & StringTable.ReadString(50523) & PlotTypePass.TotalNTitle & StringTable.ReadString(241810)
                        Else
                            pretitle1 = pretitle1 & StringTable.ReadString(50523) & PlotTypePass.ParmIdStr(i) & StringTable.ReadString(241810)
                        End If
                        If (i = PlotTypePass.PowerId) Then
                            If (PlotTypePass.PowerDisplay = ZENDEZO.EnumsFromPASS._PowerInputType.Power0) Then
                                If (PlotTypePass.UseTargetBetaPower) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.TargetBetaPower(PlotTypePass.Indx(i, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            Else
                                If (PlotTypePass.UseTargetBetaPower) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(1.0 - PlotTypePass.TargetBetaPower(PlotTypePass.Indx(i, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(1.0 - PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            End If

                        ElseIf (PlotTypePass.Ct.KFlag = i) Then          'alpha and power special cases
                            If (PlotTypePass.D(PlotTypePass.Ct.Kjt, JX) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Kjt, JX) = -1.0) Then
                                    pretitle1 = pretitle1 & PlotTypePass.Ct.KStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)))) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)), GlobalSettings.RowHeaders(0)) & PlotTypePass.Ct.KStr
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.KStr
                                End If
                            Else
                                pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                            End If

                        ElseIf (PlotTypePass.Ct.MFlag = i) Then
                            If (PlotTypePass.D(PlotTypePass.Ct.Mjt, JX) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Mjt, JX) = -1.0) Then
                                    pretitle1 = pretitle1 & PlotTypePass.Ct.MStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)))) Then
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)), GlobalSettings.RowHeaders(0)) & PlotTypePass.Ct.MStr
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, JX)), GlobalSettings.RowHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.MStr
                                End If
                            Else
                                pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                            End If

                        ElseIf (PlotTypePass.Ct.ARatio = 0 Or Not PlotTypePass.Ct.ARatio = i) Then
                            ' Among the PctFlag codes, 104 with LimitFlag 2 at i = 5 shows entry
                            ' 536199 then ParmIdStr(4), and with LimitFlag 1 the i = 4 entry shows
                            ' ParmIdStr(5). Indexes outside those pairs fall back to their
                            ' formatted values.
                            If (PlotTypePass.Ct.PctFlag = 0) Then
                                If (PlotTypePass.PlotDataInputType = ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample And i = PlotTypePass.iN1 And PlotTypePass.DisplayTotalN <> 0) Then
                                    LocPowerIval = GetTotalSampleSize(JX, PlotTypePass)
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(LocPowerIval, GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If

                            ElseIf (PlotTypePass.Ct.PctFlag = 100) Then
                                If (i = 3 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(295317) & PlotTypePass.ParmIdStr(4)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 101) Then
                                If (i = 3 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(4)
                                ElseIf (i = 4 And PlotTypePass.Ct.LimitFlag = 2) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(3)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 102) Then
                                If (i = 4 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & PlotTypePass.ParmIdStr(3)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 103) Then
                                If (i = 4 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(295317) & PlotTypePass.ParmIdStr(5)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 104) Then
                                If (i = 4 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(5)
                                ElseIf (i = 5 And PlotTypePass.Ct.LimitFlag = 2) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(4)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            ElseIf (PlotTypePass.Ct.PctFlag = 105) Then
                                If (i = 1 And PlotTypePass.Ct.LimitFlag = 1) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(5)
                                ElseIf (i = 5 And PlotTypePass.Ct.LimitFlag = 2) Then
                                    pretitle1 = pretitle1 & StringTable.ReadString(536199) & PlotTypePass.ParmIdStr(4)
                                Else
                                    pretitle1 = pretitle1 & ListSamples.FormatNumberValue(PlotTypePass.D(i, JX), GlobalSettings.RowHeaders(PlotTypePass.iFmt(i)))
                                End If
                            Else
                                ListSamples.ComputePercentChange(PlotTypePass.D(1, JX), PlotTypePass.D(i, JX), PlotTypePass.Ct.Pct(i), PlotTypePass.iFmt(i), PlotTypePass.iFmt(i), LocY2, LocPctText)
                                pretitle1 = pretitle1 & LocPctText
                            End If
                        ElseIf (PlotTypePass.PlotDataInputType = ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample) Then
                            pretitle1 = pretitle1 & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                            If (PlotTypePass.DisplayTotalN <> 0) Then
                                LocParmIdStr = PlotTypePass.ParmIdStr(PlotTypePass.iN2_R_Perc) & StringTable.ReadString(241810) & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                                If (InStr(pretitle1, LocParmIdStr) <> 0) Then
                                    pretitle1 = Replace(pretitle1, LocParmIdStr, PlotTypePass.ParmIdStr(PlotTypePass.iN1) & StringTable.ReadString(241810) & PlotTypePass.ParmIdStr(PlotTypePass.iN2_R_Perc))
                                End If
                            End If
                        Else
                            If (PlotTypePass.Ct.Special <> 1) Then              'for special tests only ratios are passed in
                                LocYratio = PlotTypePass.D(i, JX)
                            Else
                                LocYratio = (PlotTypePass.D(i, JX) / PlotTypePass.D(i - 1, JX))
                            End If
                            If (Math.Abs(LocYratio - 1.0) < 0.0001) Then
                                pretitle1 = pretitle1 & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                            Else
                                pretitle1 = pretitle1 & ListSamples.FormatNumberValue(LocYratio, GlobalSettings.RowHeaders(PlotTypePass.Ct.Fmt)) & PlotTypePass.ParmIdStr(PlotTypePass.iN1)
                            End If
                        End If

                    End If
                End If
            Next i

            Select Case PlotTypePass.Ct.NumTails
                Case 1
                    pretitle1 = pretitle1 & StringTable.ReadString(536204)
                Case 2
                    pretitle1 = pretitle1 & StringTable.ReadString(536223)
                Case 203
                    pretitle1 = pretitle1 & StringTable.ReadString(536242)
                Case Else
                    pretitle1 = pretitle1 & StringTable.ReadString(50523)
            End Select
            pretitle1 = pretitle1 & PlotTypePass.Ct.TestName
            ' trim string down to the length of the page
            pretitle1 = Trim(Left(pretitle1, width))
            ' A with1 of withlength characters at the end of the cut second part is removed before
            ' the parts are joined, so the joining text never appears twice in a row.
            If (Right(pretitle1, withlength) = with1) Then
                pretitle1 = Trim(Left(pretitle1, Len(pretitle1) - withlength))
            End If

            starty = pretitle1
            If (PlotTypePass.Ct.ManovaPlot2Flag = 1) Then
                starty = PlotTypePass.Ct.TestName
            End If

            If (Len(with1) > 0) Then
                pretitle1 = Trim(pretitle2) & StringTable.ReadString(50523) & Trim(with1) & StringTable.ReadString(50523) & Trim(starty)
            Else
                pretitle1 = Trim(pretitle2) & StringTable.ReadString(50523) & Trim(starty)
            End If
            'titles
            sp.Labels.LabelT = Trim(pretitle1)
            sp.Labels.TextLabel1 = Trim(pretitle2)
            sp.Labels.TextLabel2 = Trim(starty)
            ' Axis labels
            sp.Labels.LabelX = xaxis1
            sp.Labels.LabelY = yaxis
            sp.Labels.GroupLabel = leg1
            Select Case PlotTypePass.PlotSubType
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D
                    sp.Labels.LabelZ = leg1
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D
                    sp.Labels.LabelZ = zaxis1
                    If (PlotTypePass.DisplayTotalN <> 0) Then
                        sp.Labels.GroupLabel = If(PlotTypePass.iYAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, yaxis)
                    Else
                        sp.Labels.GroupLabel = yaxis
                    End If
                Case Else    ' Var4_3D
                    sp.Labels.LabelZ = zaxis1
            End Select
        End Sub

        ''' <summary>
        ''' Title builder for TitleType 2 on the Distributions label type; BuildIdLabels is its twin
        ''' for LegendStructures. Compared with BuildPassPlotLabels: i is the column, non-empty G
        ''' text replaces a formatted value in several branches, Ct.IdSkip is also left out, and
        ''' formats come from ColumnHeaders. The ratio branch appends Ct.S1, tails use Ct.TailStr,
        ''' and captions come from LabelIdStr.
        ''' </summary>
        Public Sub BuildPassIdLabels(ByVal i As Integer, ByRef sp As Distributions.SpInParmsTypePASS, ByRef PlotTypePass As Reporting2.PassPlotTypePASS)

            Dim rat As Double
            Dim lsample As Integer
            Dim ans As Integer
            Dim nums As String = ""
            Dim width As Integer = 80
            Dim withlength As Integer

            Dim with1 As String
            ' WithFlag 3 has no case here, so it falls to the default with1 with length 4.
            Select Case PlotTypePass.Ct.WithFlag
                Case 2
                    with1 = StringTable.ReadString(244243)
                    withlength = 1
                Case 1
                    with1 = StringTable.ReadString(536170)
                    withlength = 5
                Case Else
                    with1 = StringTable.ReadString(306689)
                    withlength = 4
            End Select
            nums = ""
            ' The axis names in the first part come straight from ParmIdStr, without the
            ' TotalNTitle substitution the other builders apply.
            If (PlotTypePass.Num(PlotTypePass.iLegendParm) = 1) Then
                lsample = 0
                nums = PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm) & StringTable.ReadString(536181) & PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm) & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, StringTable.ReadString(50523), StringTable.ReadString(457931) & PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm) & StringTable.ReadString(50523))

            Else
                lsample = PlotTypePass.iLegendParm       'put legend in the title
                nums = PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm) & StringTable.ReadString(536181) & PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm) & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, "", StringTable.ReadString(457931) & PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm))
                If (Not PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D) Then
                    If (Len(PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm)) > 0) Then
                        nums = nums & StringTable.ReadString(536190) & PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm) & StringTable.ReadString(50523)
                    End If
                End If

            End If
            If (PlotTypePass.Ct.LeadFlag = 1) Then
                nums = PlotTypePass.Ct.LeadStr & StringTable.ReadString(50523) & nums
            End If
            Dim readabletitle1 As String = nums
            Dim readabletitle_t2 As String = ""
            Dim LocH1 As Double
            Dim LocPctText As Object
            Dim j As Integer

            nums = ""
            For j = 1 To PlotTypePass.NP

                ' ans = 1 marks a parameter to leave out: one holding a role, one whose value at
                ' column i is -1.7E+308, or the index in Ct.IdSkip.
                If (j = lsample Or j = PlotTypePass.iYAxisParm Or j = PlotTypePass.iXAxisParm Or j = PlotTypePass.iZAxisParm Or PlotTypePass.D(j, i) = -1.7E+308 Or j = PlotTypePass.Ct.IdSkip) Then
                    ans = 1
                Else
                    ans = 0
                End If
                If (ans = 0) Then
                    If (Len(PlotTypePass.ParmIdStr(j)) > 0) Then
                        nums = nums & StringTable.ReadString(50523) & PlotTypePass.ParmIdStr(j) & StringTable.ReadString(241810)
                        If (j = PlotTypePass.PowerId) Then

                            If (PlotTypePass.PowerDisplay = ZENDEZO.EnumsFromPASS._PowerInputType.Power0) Then
                                ' For either PowerDisplay, non-empty G text for the power
                                ' parameter is shown as is, ahead of both TargetBetaPower and the
                                ' stored value.
                                If (Len(PlotTypePass.G(j, i)) > 0) Then
                                    nums = nums & PlotTypePass.G(j, i)
                                ElseIf (PlotTypePass.UseTargetBetaPower) Then
                                    nums = nums & ListSamples.FormatNumberValue(PlotTypePass.TargetBetaPower(PlotTypePass.Indx(j, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                End If
                            Else
                                If (Len(PlotTypePass.G(j, i)) > 0) Then
                                    nums = nums & PlotTypePass.G(j, i)
                                ElseIf (PlotTypePass.UseTargetBetaPower) Then
                                    nums = nums & ListSamples.FormatNumberValue(1.0 - PlotTypePass.TargetBetaPower(PlotTypePass.Indx(j, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(1.0 - PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                End If
                            End If
                        ElseIf (PlotTypePass.Ct.KFlag = j) Then
                            ' Unlike the MFlag branch below, a non-negative KFlag value is always
                            ' formatted and never replaced by G text.
                            If (PlotTypePass.D(PlotTypePass.Ct.Kjt, i) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Kjt, i) = -1.0) Then
                                    nums = nums & PlotTypePass.Ct.KStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)))) Then
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)), GlobalSettings.ColumnHeaders(0)) & PlotTypePass.Ct.KStr
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.KStr
                                End If
                            Else
                                nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                            End If
                        ElseIf (PlotTypePass.Ct.MFlag = j) Then
                            If (PlotTypePass.D(PlotTypePass.Ct.Mjt, i) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Mjt, i) = -1.0) Then
                                    nums = nums & PlotTypePass.Ct.MStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)))) Then
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)), GlobalSettings.ColumnHeaders(0)) & PlotTypePass.Ct.MStr
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.MStr
                                End If
                            ElseIf (Len(PlotTypePass.G(j, i)) > 0) Then
                                nums = nums & PlotTypePass.G(j, i)
                            Else
                                nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                            End If
                        ElseIf (PlotTypePass.Ct.ARatio = 0 Or Not PlotTypePass.Ct.ARatio = j) Then
                            ' Only PctFlag 0 is treated apart here. Every non-zero code, 100 to
                            ' 105 included, goes to ComputePercentChange against D(1, i).
                            If (PlotTypePass.Ct.PctFlag = 0) Then
                                If (Len(PlotTypePass.G(j, i)) > 0) Then
                                    nums = nums & PlotTypePass.G(j, i)
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                End If
                            Else
                                ListSamples.ComputePercentChange(PlotTypePass.D(1, i), PlotTypePass.D(j, i), PlotTypePass.Ct.Pct(j), PlotTypePass.iFmt(j), PlotTypePass.iFmt(j), LocH1, LocPctText)
                                nums = nums & LocPctText
                            End If
                        Else

                            ' The ratio entry ends with Ct.S1 rather than the iN1 name, and no
                            ' two-sample branch comes before it; a ratio within 0.0001 of 1 shows
                            ' S1 alone.
                            If (PlotTypePass.Ct.Special <> 1) Then
                                rat = PlotTypePass.D(j, i)
                            Else
                                rat = (PlotTypePass.D(j, i) / PlotTypePass.D(j - 1, i))
                            End If
                            If (Math.Abs(rat - 1.0) < 0.0001) Then
                                nums = nums & PlotTypePass.Ct.S1
                            Else
                                nums = nums & ListSamples.FormatNumberValue(rat, GlobalSettings.ColumnHeaders(PlotTypePass.Ct.Fmt)) & PlotTypePass.Ct.S1
                            End If
                        End If
                    End If
                End If
            Next j

            ' NumTails 1 or 2 adds Ct.TailStr between separators; 203 gets no text of its own
            ' here, unlike in the non-Id builders.
            Select Case PlotTypePass.Ct.NumTails
                Case 1, 2
                    nums = nums & StringTable.ReadString(50523) & PlotTypePass.Ct.TailStr & StringTable.ReadString(50523)

                Case Else
                    nums = nums & StringTable.ReadString(50523)

            End Select

            nums = nums & PlotTypePass.Ct.TestName
            nums = Trim(Left(nums, width))
            If (Right(nums, withlength) = with1) Then
                nums = Trim(Left(nums, Len(nums) - withlength))
            End If

            readabletitle_t2 = nums
            'combine the two
            If (Len(with1) > 0) Then
                nums = Trim(readabletitle1) & StringTable.ReadString(50523) & Trim(with1) & StringTable.ReadString(50523) & Trim(readabletitle_t2)
            Else
                nums = Trim(readabletitle1) & StringTable.ReadString(50523) & Trim(readabletitle_t2)
            End If
            'titles
            sp.Labels.T = Trim(nums)
            sp.Labels.T1 = Trim(readabletitle1)
            sp.Labels.T2 = Trim(readabletitle_t2)
            ' Axis captions come from LabelIdStr, and only the Var3_3D group label can switch to
            ' TotalNTitle.
            nums = ""
            ' Axis labels
            sp.Labels.X = PlotTypePass.LabelIdStr(PlotTypePass.iXAxisParm)
            sp.Labels.Y = PlotTypePass.LabelIdStr(PlotTypePass.iYAxisParm)
            sp.Labels.G = PlotTypePass.LabelIdStr(PlotTypePass.iLegendParm)
            Select Case PlotTypePass.PlotSubType
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D
                    sp.Labels.Z = PlotTypePass.LabelIdStr(PlotTypePass.iLegendParm)
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D
                    sp.Labels.Z = PlotTypePass.LabelIdStr(PlotTypePass.iZAxisParm)
                    If (PlotTypePass.DisplayTotalN <> 0) Then
                        sp.Labels.G = If(PlotTypePass.iYAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.LabelIdStr(PlotTypePass.iYAxisParm))
                    Else
                        sp.Labels.G = PlotTypePass.LabelIdStr(PlotTypePass.iYAxisParm)
                    End If
                Case Else    ' Var4_3D
                    sp.Labels.Z = PlotTypePass.LabelIdStr(PlotTypePass.iZAxisParm)
            End Select
        End Sub

        ''' <summary>
        ''' Twin of BuildPassIdLabels that writes the LegendStructures fields. BuildPowerPlots calls
        ''' it when TitleType is 2, passing the last matching column as i.
        ''' </summary>
        Public Sub BuildIdLabels(ByVal i As Integer, ByRef sp As LegendStructures.SpInParmsType, ByRef PlotTypePass As Reporting2.PassPlotTypePASS)

            Dim rat As Double
            Dim lsample As Integer
            Dim ans As Integer
            Dim nums As String = ""
            Dim width As Integer = 80
            Dim withlength As Integer

            Dim with1 As String
            Select Case PlotTypePass.Ct.WithFlag
                Case 2
                    with1 = StringTable.ReadString(244243)
                    withlength = 1
                Case 1
                    with1 = StringTable.ReadString(536170)
                    withlength = 5
                Case Else
                    with1 = StringTable.ReadString(306689)
                    withlength = 4
            End Select
            nums = ""
            If (PlotTypePass.Num(PlotTypePass.iLegendParm) = 1) Then
                lsample = 0
                nums = PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm) & StringTable.ReadString(536181) & PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm) & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, StringTable.ReadString(50523), StringTable.ReadString(457931) & PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm) & StringTable.ReadString(50523))

            Else
                lsample = PlotTypePass.iLegendParm       'put legend in the title
                nums = PlotTypePass.ParmIdStr(PlotTypePass.iYAxisParm) & StringTable.ReadString(536181) & PlotTypePass.ParmIdStr(PlotTypePass.iXAxisParm) & If(PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D, "", StringTable.ReadString(457931) & PlotTypePass.ParmIdStr(PlotTypePass.iZAxisParm))
                If (Not PlotTypePass.PlotSubType = ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D) Then
                    If (Len(PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm)) > 0) Then
                        nums = nums & StringTable.ReadString(536190) & PlotTypePass.ParmIdStr(PlotTypePass.iLegendParm) & StringTable.ReadString(50523)
                    End If
                End If

            End If
            If (PlotTypePass.Ct.LeadFlag = 1) Then
                nums = PlotTypePass.Ct.LeadStr & StringTable.ReadString(50523) & nums
            End If
            Dim readabletitle1 As String = nums
            Dim readabletitle_t2 As String = ""
            Dim LocH1 As Double
            Dim LocPctText As Object
            Dim j As Integer

            nums = ""
            For j = 1 To PlotTypePass.NP

                ' Here i is the result column, which BuildPowerPlots calls JX, and j walks the
                ' parameters; the other builders name these the other way round.
                If (j = lsample Or j = PlotTypePass.iYAxisParm Or j = PlotTypePass.iXAxisParm Or j = PlotTypePass.iZAxisParm Or PlotTypePass.D(j, i) = -1.7E+308 Or j = PlotTypePass.Ct.IdSkip) Then
                    ans = 1
                Else
                    ans = 0
                End If
                If (ans = 0) Then
                    If (Len(PlotTypePass.ParmIdStr(j)) > 0) Then
                        nums = nums & StringTable.ReadString(50523) & PlotTypePass.ParmIdStr(j) & StringTable.ReadString(241810)
                        If (j = PlotTypePass.PowerId) Then

                            If (PlotTypePass.PowerDisplay = ZENDEZO.EnumsFromPASS._PowerInputType.Power0) Then
                                If (Len(PlotTypePass.G(j, i)) > 0) Then
                                    nums = nums & PlotTypePass.G(j, i)
                                ElseIf (PlotTypePass.UseTargetBetaPower) Then
                                    nums = nums & ListSamples.FormatNumberValue(PlotTypePass.TargetBetaPower(PlotTypePass.Indx(j, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                End If
                            Else
                                If (Len(PlotTypePass.G(j, i)) > 0) Then
                                    nums = nums & PlotTypePass.G(j, i)
                                ElseIf (PlotTypePass.UseTargetBetaPower) Then
                                    nums = nums & ListSamples.FormatNumberValue(1.0 - PlotTypePass.TargetBetaPower(PlotTypePass.Indx(j, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(1.0 - PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                End If
                            End If
                        ElseIf (PlotTypePass.Ct.KFlag = j) Then
                            If (PlotTypePass.D(PlotTypePass.Ct.Kjt, i) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Kjt, i) = -1.0) Then
                                    nums = nums & PlotTypePass.Ct.KStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)))) Then
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)), GlobalSettings.ColumnHeaders(0)) & PlotTypePass.Ct.KStr
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Kjt, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.KStr
                                End If
                            Else
                                nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                            End If
                        ElseIf (PlotTypePass.Ct.MFlag = j) Then
                            If (PlotTypePass.D(PlotTypePass.Ct.Mjt, i) < 0.0) Then
                                If (PlotTypePass.D(PlotTypePass.Ct.Mjt, i) = -1.0) Then
                                    nums = nums & PlotTypePass.Ct.MStr
                                ElseIf (Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)) = Int(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)))) Then
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)), GlobalSettings.ColumnHeaders(0)) & PlotTypePass.Ct.MStr
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(Math.Abs(PlotTypePass.D(PlotTypePass.Ct.Mjt, i)), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(PlotTypePass.Ct.KFmt))) & PlotTypePass.Ct.MStr
                                End If
                            ElseIf (Len(PlotTypePass.G(j, i)) > 0) Then
                                nums = nums & PlotTypePass.G(j, i)
                            Else
                                nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                            End If
                        ElseIf (PlotTypePass.Ct.ARatio = 0 Or Not PlotTypePass.Ct.ARatio = j) Then
                            ' As in BuildPassIdLabels, non-empty G text wins over the formatted
                            ' number, but only under PctFlag 0.
                            If (PlotTypePass.Ct.PctFlag = 0) Then
                                If (Len(PlotTypePass.G(j, i)) > 0) Then
                                    nums = nums & PlotTypePass.G(j, i)
                                Else
                                    nums = nums & ListSamples.FormatNumberValue(PlotTypePass.D(j, i), GlobalSettings.ColumnHeaders(PlotTypePass.iFmt(j)))
                                End If
                            Else
                                ListSamples.ComputePercentChange(PlotTypePass.D(1, i), PlotTypePass.D(j, i), PlotTypePass.Ct.Pct(j), PlotTypePass.iFmt(j), PlotTypePass.iFmt(j), LocH1, LocPctText)
                                nums = nums & LocPctText
                            End If
                        Else

                            If (PlotTypePass.Ct.Special <> 1) Then
                                rat = PlotTypePass.D(j, i)
                            Else
                                rat = (PlotTypePass.D(j, i) / PlotTypePass.D(j - 1, i))
                            End If
                            If (Math.Abs(rat - 1.0) < 0.0001) Then
                                nums = nums & PlotTypePass.Ct.S1
                            Else
                                nums = nums & ListSamples.FormatNumberValue(rat, GlobalSettings.ColumnHeaders(PlotTypePass.Ct.Fmt)) & PlotTypePass.Ct.S1
                            End If
                        End If
                    End If
                End If
            Next j

            Select Case PlotTypePass.Ct.NumTails
                Case 1, 2
                    nums = nums & StringTable.ReadString(50523) & PlotTypePass.Ct.TailStr & StringTable.ReadString(50523)

                Case Else
                    nums = nums & StringTable.ReadString(50523)

            End Select

            nums = nums & PlotTypePass.Ct.TestName
            nums = Trim(Left(nums, width))
            ' With WithFlag 2 and withlength 1, a cut text whose last character equals with1 loses
            ' that one character before it is trimmed again.
            If (Right(nums, withlength) = with1) Then
                nums = Trim(Left(nums, Len(nums) - withlength))
            End If

            readabletitle_t2 = nums
            'combine the two
            If (Len(with1) > 0) Then
                nums = Trim(readabletitle1) & StringTable.ReadString(50523) & Trim(with1) & StringTable.ReadString(50523) & Trim(readabletitle_t2)
            Else
                nums = Trim(readabletitle1) & StringTable.ReadString(50523) & Trim(readabletitle_t2)
            End If
            'titles
            sp.Labels.LabelT = Trim(nums)
            sp.Labels.TextLabel1 = Trim(readabletitle1)
            sp.Labels.TextLabel2 = Trim(readabletitle_t2)
            nums = ""
            ' Axis labels
            sp.Labels.LabelX = PlotTypePass.LabelIdStr(PlotTypePass.iXAxisParm)
            sp.Labels.LabelY = PlotTypePass.LabelIdStr(PlotTypePass.iYAxisParm)
            sp.Labels.GroupLabel = PlotTypePass.LabelIdStr(PlotTypePass.iLegendParm)
            Select Case PlotTypePass.PlotSubType
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Flat_2D
                    sp.Labels.LabelZ = PlotTypePass.LabelIdStr(PlotTypePass.iLegendParm)
                Case ZENDEZO.EnumsFromPASS._ScatPlotSubType.Var3_3D
                    sp.Labels.LabelZ = PlotTypePass.LabelIdStr(PlotTypePass.iZAxisParm)
                    ' With DisplayTotalN set, the Var3_3D group label shows TotalNTitle when iN1
                    ' is on the Y axis, and the LabelIdStr caption otherwise.
                    If (PlotTypePass.DisplayTotalN <> 0) Then
                        sp.Labels.GroupLabel = If(PlotTypePass.iYAxisParm = PlotTypePass.iN1, PlotTypePass.TotalNTitle, PlotTypePass.LabelIdStr(PlotTypePass.iYAxisParm))
                    Else
                        sp.Labels.GroupLabel = PlotTypePass.LabelIdStr(PlotTypePass.iYAxisParm)
                    End If
                Case Else    ' Var4_3D
                    sp.Labels.LabelZ = PlotTypePass.LabelIdStr(PlotTypePass.iZAxisParm)
            End Select
        End Sub

        ''' <summary>
        ''' Adds the two sample sizes at column JX as SampleSizeType directs. N1andN2 with UseR = R
        ''' reads n2 from iN2_alt_if_Using_Percent when that index is positive, from iN2_R_Perc when
        ''' it is -1, and otherwise as n1 times the iN2_R_Perc value. N1andR rounds n1 * ratio half
        ''' away from zero: 25 and 1.5 give 37.5, then 38, for a total of 63. NandPercent returns
        ''' the iN1 value; any other type returns 0.
        ''' </summary>
        Public Function GetTotalSampleSize(ByVal JX As Integer, ByRef PlotTypePass As Reporting2.PassPlotTypePASS) As Double
            Dim n1 As Double
            Dim n2 As Double
            Dim totaln As Double
            Select Case PlotTypePass.SampleSizeType
                Case ZENDEZO.EnumsFromPASS._SampleSizeType.N1andN2
                    n1 = PlotTypePass.D(PlotTypePass.iN1, JX)
                    If (PlotTypePass.UseR = ZENDEZO.EnumsFromPASS._UseRType.R) Then
                        If (PlotTypePass.iN2_alt_if_Using_Percent > 0) Then
                            n2 = PlotTypePass.D(PlotTypePass.iN2_alt_if_Using_Percent, JX)
                        ElseIf (PlotTypePass.iN2_alt_if_Using_Percent = -1) Then
                            n2 = PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)
                        Else
                            n2 = PlotTypePass.D(PlotTypePass.iN1, JX) * PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)
                        End If
                    Else
                        n2 = PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)
                    End If
                    totaln = n1 + n2
                Case ZENDEZO.EnumsFromPASS._SampleSizeType.N1andR
                    n1 = PlotTypePass.D(PlotTypePass.iN1, JX)
                    n2 = Math.Abs(RoundHalfAway(PlotTypePass.D(PlotTypePass.iN1, JX) * PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)))
                    totaln = n1 + n2
                Case ZENDEZO.EnumsFromPASS._SampleSizeType.NandPercent
                    totaln = PlotTypePass.D(PlotTypePass.iN1, JX)

            End Select
            Return totaln
        End Function


        ''' <summary>
        ''' Rounds to the nearest whole number with halves moved away from zero, unlike CInt's
        ''' round-half-to-even: 2.5 gives 3, -2.5 gives -3, and 2.4 gives 2. The Fix function
        ''' truncates toward zero after the ±0.5 shift, which keeps the two signs symmetric.
        ''' </summary>
        Public Function RoundHalfAway(ByRef RealValue As Double) As Double

            If (RealValue < 0.0) Then
                Return Fix(RealValue - 0.5)
            ElseIf (RealValue = 0.0) Then
                Return 0.0
            Else
                Return Fix(RealValue + 0.5)
            End If
        End Function

        ''' <summary>
        ''' Gives the plotted value of parameter i at column JX. It starts from D(i, JX) and adjusts
        ''' only the sample-size parameters of the two-sample layouts and the legend of categorical
        ''' input. GetPlotValue uses the result as a point coordinate.
        ''' </summary>
        Public Function GetPlotParamValue(ByVal JX As Integer, ByVal i As Integer, ByRef PlotTypePass As Reporting2.PassPlotTypePASS) As Double

            Dim locvalue As Double = PlotTypePass.D(i, JX)
            Select Case PlotTypePass.PlotDataInputType

                Case ZENDEZO.EnumsFromPASS._PlotDataInputType.Regular
                    ' Nothing special
                Case ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSampleOld
                    Select Case i
                        Case PlotTypePass.iN2_R_Perc    'n2

                            ' TwoSampleOld shows n2 as the product rounded up: Int floors the
                            ' negated product and Math.Abs restores the sign. n1 = 10 with ratio
                            ' 1.25 gives Int(-12.5) = -13, then 13. This is skipped when UseR is
                            ' N2 or either value is -1.7E+308.
                            If (Not PlotTypePass.UseR = ZENDEZO.EnumsFromPASS._UseRType.N2) Then
                                If (Not PlotTypePass.D(PlotTypePass.iN1, JX) = -1.7E+308 And Not PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX) = -1.7E+308) Then
                                    locvalue = Math.Abs(Int(-PlotTypePass.D(PlotTypePass.iN1, JX) * PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)))
                                End If
                            End If
                    End Select

                Case ZENDEZO.EnumsFromPASS._PlotDataInputType.TwoSample

                    Select Case i
                        Case PlotTypePass.iN2_R_Perc    'n2
                            If (Not PlotTypePass.D(PlotTypePass.iN1, JX) = -1.7E+308 And Not PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX) = -1.7E+308) Then
                                ' The n2 parameter is reworked only when it is not the legend, and
                                ' a -1.7E+308 in either value gives the point -1.7E+308. N1andR
                                ' turns the stored ratio into the ratio achieved after rounding
                                ' n2: n1 = 15 with ratio 0.5 gives 7.5, then 8, and 8 / 15 =
                                ' 0.533. N1andN2 keeps the stored value.
                                If (PlotTypePass.iLegendParm <> PlotTypePass.iN2_R_Perc) Then

                                    Select Case PlotTypePass.SampleSizeType
                                        Case ZENDEZO.EnumsFromPASS._SampleSizeType.N1andR
                                            locvalue = (Math.Abs(RoundHalfAway(PlotTypePass.D(PlotTypePass.iN1, JX) * PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX))) / PlotTypePass.D(PlotTypePass.iN1, JX))

                                        Case ZENDEZO.EnumsFromPASS._SampleSizeType.NandPercent
                                            Dim percent As Double
                                            ' NandPercent with iN1 on the Y axis derives n2 from
                                            ' the percent and shows n1's share of the total: n1 =
                                            ' 30 at 40 percent gives n2 = 30 * 60 / 40 = 45, and
                                            ' 100 * 30 / 75 = 40. Otherwise the percent is
                                            ' recomputed from rounded counts: n1 = 50 at 33
                                            ' percent gives 16.5, rounded to 17, so 34.
                                            If (PlotTypePass.iYAxisParm = PlotTypePass.iN1) Then
                                                Dim n1 As Double
                                                Dim n2 As Double
                                                Dim totaln As Double
                                                n1 = PlotTypePass.D(PlotTypePass.iN1, JX)
                                                If (PlotTypePass.iN2_alt_if_Using_Percent > 0) Then
                                                    n2 = PlotTypePass.D(PlotTypePass.iN2_alt_if_Using_Percent, JX)
                                                Else
                                                    n2 = Math.Abs(RoundHalfAway(PlotTypePass.D(PlotTypePass.iN1, JX) * (100 - PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)) / PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)))
                                                End If
                                                totaln = n1 + n2
                                                percent = 100 * n1 / totaln
                                            Else
                                                Dim n2 As Double
                                                n2 = RoundHalfAway(PlotTypePass.D(PlotTypePass.iN1, JX)) * PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX) / 100
                                                percent = 100 * Math.Abs(RoundHalfAway(n2)) / Math.Abs(RoundHalfAway(PlotTypePass.D(PlotTypePass.iN1, JX)))
                                            End If
                                            locvalue = percent
                                    End Select
                                End If
                            Else
                                locvalue = -1.7E+308
                            End If
                        Case PlotTypePass.iN1
                            ' For iN1 on the Y axis under NandPercent, the value shown is n1 + n2
                            ' unless N1_is_TotalN_if_Using_Percent is set, in which case D is
                            ' shown unchanged; n1 = 30 at 40 percent gives 75. In every other case
                            ' DisplayTotalN brings in GetTotalSampleSize.
                            If (PlotTypePass.SampleSizeType = ZENDEZO.EnumsFromPASS._SampleSizeType.NandPercent And PlotTypePass.iYAxisParm = PlotTypePass.iN1) Then
                                If (Not PlotTypePass.N1_is_TotalN_if_Using_Percent) Then
                                    Dim n1 As Double   'display total n
                                    Dim n2 As Double
                                    n1 = PlotTypePass.D(PlotTypePass.iN1, JX)
                                    If (PlotTypePass.iN2_alt_if_Using_Percent > 0) Then
                                        n2 = PlotTypePass.D(PlotTypePass.iN2_alt_if_Using_Percent, JX)
                                    Else
                                        n2 = Math.Abs(RoundHalfAway(PlotTypePass.D(PlotTypePass.iN1, JX) * (100 - PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)) / PlotTypePass.D(PlotTypePass.iN2_R_Perc, JX)))
                                    End If
                                    locvalue = n1 + n2
                                Else
                                    locvalue = PlotTypePass.D(PlotTypePass.iN1, JX)
                                End If
                            ElseIf (PlotTypePass.DisplayTotalN <> 0) Then
                                locvalue = GetTotalSampleSize(JX, PlotTypePass)
                            End If
                    End Select


                Case ZENDEZO.EnumsFromPASS._PlotDataInputType.CategoricalGroups
                    Select Case i
                        Case PlotTypePass.iLegendParm
                            ' With categorical input and the legend on parameter 1, every point
                            ' sits at 1.0 on that parameter whenever it has more than one value.
                            If (PlotTypePass.iLegendParm = 1) Then
                                If (PlotTypePass.Num(PlotTypePass.iLegendParm) > 1) Then
                                    locvalue = 1.0

                                End If
                            End If

                    End Select

            End Select

            Return locvalue

        End Function

        ''' <summary>
        ''' Steps the counter in NumVar like an odometer. Position jName goes up by one while it is
        ''' below its limit in NumX; at the limit it carries into jName - 1 by recursion and resets
        ''' to 1. NumX = 1, 2, 3 with NumVar = 1, 1, 3 at jName 3 gives 1, 2, 1 and True. It returns
        ''' False only when every position from jName down to 1 is at its limit; position 1 then
        ''' stays put while the higher ones reset to 1.
        ''' </summary>
        Public Function AdvanceCounter(ByRef jName As Integer, ByVal NP As Integer, ByRef NumVar() As Integer, ByVal NumX() As Integer) As Boolean
            Dim difference As Boolean = False

            If (NumVar(jName) < NumX(jName)) Then

                NumVar(jName) += 1
                difference = True
            Else
                If (jName > 1) Then 'Backtrack
                    Dim junk As Integer = jName - 1
                    difference = AdvanceCounter(junk, NP, NumVar, NumX)
                    NumVar(jName) = 1
                End If
            End If

            Return difference

        End Function

    End Module
End Namespace
