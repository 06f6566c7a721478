' Finds values of an added term that bring a weighted sum of squared deviations to target levels,
' then writes the derived percentages as report rows. ComputeDerivedValues calls SolveBound three
' times. Each SolveBound call repeatedly calls ComputeGroupStatistics, which rebuilds Elements(2)
' from the base data in Elements(0). The results then pass through SafeSqrt, ComputePercentage and
' ComputeReciprocal. WriteResults later reads Ratio, Angle and Offset from each row and emits a
' header once, then one line per row. Throughout, -1.7E+308 marks a missing value.
Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator

        ''' <summary>
        ''' Writes the rows from _options.Delay + 1 through _options.Mode for one member index,
        ''' adding headings before the first row it writes.
        ''' </summary>
        Private Sub WriteResults(IReason As Integer)

            Dim blank As String
            Dim projectTitle As String
            Dim labelText As String
            Dim column2Text As String
            Dim column3Text As String
            Dim column1Text As String
            Dim headingText As String

            ' Resetting the flag means each call prints its own header, at the first row that
            ' qualifies.
            _headerState = 0
            Dim Info As String = ""

            For I As Integer = _options.Delay + 1 To _options.Mode Step 1
                ' This test does not depend on I, so either every row in the range is written or
                ' none is. The layout call after the loop runs in both cases.
                If _options.Indices(IReason) <> 0 Then
                    If _headerState = 0 Then
                        _headerState = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820929), 0, _writer)

                        ' For versions other than 0 and 1, this subtitle line is skipped.
                        Select Case _options.Version
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225108), 0, StringTable.ReadString(1224900), 0, _writer, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225108), 0, StringTable.ReadString(1224933), 0, _writer, 3)
                        End Select

                        blank = ""
                        projectTitle = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1224976)
                        headingText = StringTable.ReadString(1225127)
                        column1Text = StringTable.ReadString(1225160)
                        column2Text = StringTable.ReadString(85551)
                        column3Text = StringTable.ReadString(85614)
                        labelText = StringTable.ReadString(1225087)

                        ' With Decimals of 1 or less, a three-column layout without row
                        ' descriptions is used. Otherwise a fourth leading column is added, headed
                        ' by the display name in Info.
                        If _options.Decimals <= 1 Then
                            AutoReportModule.Invoke(headingText, 0, blank, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(blank, 0, projectTitle, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(column1Text, 0, column2Text, 0, column3Text, 0, _writer)
                        Else
                            Info = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)

                            AutoReportModule.Invoke(blank, 0, headingText, 0, blank, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(labelText, 0, blank, 0, projectTitle, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(Info, 0, column1Text, 0, column2Text, 0, column3Text, 0, _writer)
                        End If
                    End If

                    ' The ReDim clears earlier values. For versions other than 0 and 1, slots 2 to
                    ' 4 stay empty.
                    ReDim _rowValues(20)
                    With _rows(I).Members(IReason)
                        _rowValues(1) = _rows(I).Description
                        ' Version 1 prints the base figures from Elements(0). Version 0 prints the
                        ' figures ComputeDerivedValues stored in Elements(2).
                        Select Case _options.Version
                            Case 1
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Ratio, _options.Unit)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Angle, _options.Unit)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Offset, _options.Unit)
                            Case 0
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Ratio, _options.Unit)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Angle, _options.Unit)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Offset, _options.Unit)
                        End Select
                    End With

                    If _options.Decimals <= 1 Then
                        AutoReportModule.AppendValues(_rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _writer, "", 0)
                    Else
                        ' In the four-column layout, an extra row is appended just before the last
                        ' data row.
                        If I = _options.Mode Then
                            AutoReportModule.AppendRow(_writer)
                        End If

                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _writer, "", 0)
                    End If
                End If
            Next I
            AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Searches for the added term wITemp at which Elements(2).Deflection is within
        ''' _options.Ratio of CATPrecision. It leaves Elements(2) holding the statistics of the last
        ''' value tried.
        ''' </summary>
        Private Sub SolveBound(ByRef CATPrecision As Double, ByRef ItemStat As MetaDataModel.MemberData, ByRef wITemp As Double)

            Dim D1 As Double
            Dim U0 As Double

            Dim TheEnd As Integer

            D1 = 0.1
            U0 = 0.0
            wITemp = -1.7E+308
            ' Doubles the upper end until Deflection no longer exceeds the target; larger wI
            ' shrinks every weight. If that never happens, D1 stops at 0.1 × 2^16 = 6553.6.
            For TheEnd = 1 To 16
                ComputeGroupStatistics(2, D1, ItemStat)

                With ItemStat.Elements(2)
                    If Not (.Deflection > CATPrecision) Then
                        Exit For
                    End If
                End With

                D1 = D1 * 2.0
            Next TheEnd

            ' Bisects between U0 and D1 for at most 50 steps. If no step lands within tolerance,
            ' the last midpoint is returned. A sentinel Deflection counts as below the target, so
            ' the upper end moves down.
            For TheEnd = 1 To 50
                wITemp = (U0 + D1) / 2.0
                ComputeGroupStatistics(2, wITemp, ItemStat)

                With ItemStat.Elements(2)
                    If Math.Abs(.Deflection - CATPrecision) < _options.Ratio Then
                        Exit For
                    End If

                    If .Deflection < CATPrecision Then
                        D1 = wITemp
                    ElseIf .Deflection > CATPrecision Then
                        U0 = wITemp
                    End If
                End With
            Next TheEnd

        End Sub

        ''' <summary>
        ''' Rebuilds Elements(IReason) from Elements(0), with wI added to each item's reciprocal
        ''' weight. It then recomputes the weighted mean, the reciprocal of the weight total, and
        ''' the weighted squared deviations.
        ''' </summary>
        Private Sub ComputeGroupStatistics(ByRef IReason As Integer, ByRef wI As Double, ByRef ItemRec As MetaDataModel.MemberData)

            Dim K As Integer
            Dim Sum1 As Double
            Dim Sum2 As Double

            With ItemRec.Elements(IReason)
                .Spacing = ItemRec.Elements(0).Spacing
                .Length = ItemRec.Elements(0).Length
                .Sequence = ItemRec.Elements(0).Sequence

                ReDim .Spectrum(CInt(.Spacing))
                For K = 1 To CInt(.Spacing) Step 1
                    .Spectrum(K) = ItemRec.Elements(0).Spectrum(K)
                Next K

                ReDim .Samples(CInt(.Spacing))
                .Samples(0) = 0.0
                For K = 1 To CInt(.Spacing) Step 1
                    If ItemRec.Elements(0).Samples(K) > 0.0 Then
                        ' For example, a base weight of 4 with wI = 0.25 gives 1/4 + 0.25 = 0.5,
                        ' so the new weight is 2.
                        .Samples(K) = 1.0 / ItemRec.Elements(0).Samples(K) + wI

                        If .Samples(K) > 0.0 Then
                            .Samples(K) = 1.0 / .Samples(K)
                        Else
                            .Samples(K) = -1.7E+308
                        End If
                    Else
                        .Samples(K) = -1.7E+308
                    End If
                Next K

                Sum1 = 0.0
                Sum2 = 0.0
                .Deflection = 0.0
                .Area = 0.0

                ' Only items with a positive weight and a non-sentinel value count toward the
                ' sums. Area tallies those items.
                For K = 1 To CInt(.Spacing) Step 1
                    If .Samples(K) > 0.0 And .Spectrum(K) <> -1.7E+308 Then
                        Sum2 = Sum2 + .Samples(K)
                        Sum1 = Sum1 + .Samples(K) * .Spectrum(K)
                        .Area = .Area + 1.0
                    End If
                Next K

                ' Area ends as the item count minus one, or -1 when no item qualifies.
                .Area = .Area - 1.0
                .Samples(0) = Sum2

                ' For example, values 1 and 3 with weights 1 and 1 give Phase 2, Bias 0.5 and
                ' Deflection 2.
                If Sum2 > 0.0 Then
                    .Phase = Sum1 / Sum2
                    .Bias = 1.0 / Sum2

                    For K = 1 To CInt(.Spacing) Step 1
                        If .Samples(K) > 0.0 And .Spectrum(K) <> -1.7E+308 Then
                            .Deflection = .Deflection + .Samples(K) * Math.Pow((.Spectrum(K) - .Phase), 2)
                        End If
                    Next K
                Else
                    .Deflection = -1.7E+308
                    .Phase = -1.7E+308
                    .Bias = -1.7E+308
                End If
            End With
        End Sub

        ''' <summary>
        ''' A negative variance is clamped to zero in the caller's variable too, because it is
        ''' passed ByRef. The sentinel passes through unchanged.
        ''' </summary>
        Private Sub SafeSqrt(ByRef dVariance As Double, ByRef dStdErr As Double)

            If dVariance = -1.7E+308 Then
                dStdErr = -1.7E+308
            Else
                If dVariance < 0 Then
                    dVariance = 0.0
                    dStdErr = 0.0
                Else
                    dStdErr = Math.Sqrt(dVariance)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Gives the first value as a share of the sum of both values, in percent. For example, 0.5
        ''' and 1.5 give 0.5 / 2 × 100 = 25.
        ''' </summary>
        Private Sub ComputePercentage(ByRef dExpected As Double, ByRef dTotal As Double, ByRef dPropCorrect As Double)

            dPropCorrect = -1.7E+308

            If dExpected <> -1.7E+308 And dTotal <> -1.7E+308 Then
                Dim dProp As Double = dExpected + dTotal
                If dProp > 0.0 Then
                    dPropCorrect = dExpected / dProp * 100.0
                End If
            End If

        End Sub

        ''' <summary>
        ''' For example, 25 percent gives 1 / 0.75 ≈ 1.3333 and a square root of ≈ 1.1547. At 100
        ''' percent or more, both outputs stay at the sentinel.
        ''' </summary>
        Private Sub ComputeReciprocal(ByRef cPropCorrect As Double, ByRef dOddsRatio As Double, ByRef dLog As Double)

            dOddsRatio = -1.7E+308
            dLog = -1.7E+308

            If cPropCorrect <> -1.7E+308 Then
                Dim dOdds As Double = 1.0 - (cPropCorrect / 100.0)
                If dOdds > 0.0 Then
                    dOddsRatio = 1.0 / dOdds
                    dLog = Math.Sqrt(Math.Abs(dOddsRatio))
                End If
            End If

        End Sub

        ''' <summary>
        ''' Solves for three values of the added term, derives their square roots, and expresses
        ''' each as a percentage and reciprocal. The results land in Elements(2) for WriteResults.
        ''' </summary>
        Private Sub ComputeDerivedValues(ByRef ItemStat As MetaDataModel.MemberData)

            Dim dProb As Double
            Dim dUpperProb As Double
            Dim dLowerProb As Double
            Dim dQuantile As Double

            With ItemStat.Elements(2)
                .Spacing = ItemStat.Elements(0).Spacing
                .Length = ItemStat.Elements(0).Length
                .Sequence = ItemStat.Elements(0).Sequence

                ' Elements(0).Area, the item count minus one, is passed to both calls. With Length
                ' = 0.05, the two first arguments are 0.975 and 0.025.
                dProb = ItemStat.Elements(0).Area
                dQuantile = 1.0 - (.Length / 2.0)
                dUpperProb = DistributionFunctions.TruncatedMean(dQuantile, dProb)

                dQuantile = .Length / 2.0
                dLowerProb = DistributionFunctions.TruncatedMean(dQuantile, dProb)

                ' Each SolveBound call overwrites the sums in Elements(2). Only the ByRef result
                ' fields keep separate values, and the remaining statistics reflect the last value
                ' tried for Velocity.
                SolveBound(dLowerProb, ItemStat, .Force)
                SafeSqrt(.Force, .Density)

                SolveBound(dUpperProb, ItemStat, .Acceleration)
                SafeSqrt(.Acceleration, .Impulse)

                SolveBound(dProb, ItemStat, .Velocity)
                SafeSqrt(.Velocity, .Momentum)

                ' Each root is divided by itself plus Elements(0).Impedance. The resulting Ratio,
                ' Angle and Offset are the three numbers WriteResults prints for Version 0.
                ComputePercentage(.Velocity, ItemStat.Elements(0).Impedance, .Ratio)
                ComputePercentage(.Acceleration, ItemStat.Elements(0).Impedance, .Angle)
                ComputePercentage(.Force, ItemStat.Elements(0).Impedance, .Offset)

                ComputeReciprocal(.Ratio, .Moment, .Width)
                ComputeReciprocal(.Angle, .Shear, .Stress)
                ComputeReciprocal(.Offset, .Axial, .Strain)
            End With
        End Sub
    End Class
End Namespace
