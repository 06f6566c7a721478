' Builds one report section that compares two curves. It sets up seven tab stops and writes the
' header rows. It then derives a centre value, a difference and two bounds from the curves'
' confidence-range points, converts them into two Student t probabilities and appends a single
' result row. When both curves have positive minimums and ColumnWidth is nonzero, it also adds a
' templated paragraph whose wording depends on the range flag set while building that row.
Namespace Reporting

    Partial Friend NotInheritable Class ReportBuilder9

        Private Sub BuildReport()

            ' Seven stop positions are followed by seven per-stop values; each header row and the
            ' result row below supply seven text/flag pairs to fill them.
            AutoReportModule.SetTabs(_rulers(7), 7, 0.5, 2.8, 3.4, 4.2, 5.1, 6.0#, 7.1, 0, 1, 1, 1, 1, 1, 1)
            AutoReportModule.ApplyRulerJustifications(_rulers(7), HeTestOptions)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(638211), 0, HeTestOptions)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(687815), 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, HeTestOptions)

            AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993689), 0, HeTestOptions)

            AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(830499), 0, StringTable.ReadString(423047), 0, StringTable.ReadString(1004910), 0, StringTable.ReadString(1004925), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)

            ' The curves' points are crossed: MidPoint averages curve 1 point 1 with curve 2 point
            ' 2, and Lambda averages the other pair, so Lambda - MidPoint is the difference both
            ' tests measure.
            MidPoint = (Curves(1).Points(1).ConfidenceRange + Curves(2).Points(2).ConfidenceRange) / 2
            Lambda = (Curves(1).Points(2).ConfidenceRange + Curves(2).Points(1).ConfidenceRange) / 2

            ' With nonzero DegreesOfFreedom the percents scale MidPoint: MidPoint 10, OuterPercent
            ' 20 and BottomPercent -20 give Epsilon 2 and InnerValue -2. Otherwise the percents
            ' are used directly as bounds.
            If DegreesOfFreedom <> 0 Then
                Epsilon = MidPoint * (OuterPercent / 100.0#)
                InnerValue = MidPoint * (BottomPercent / 100.0#)
            Else
                Epsilon = OuterPercent
                InnerValue = BottomPercent
            End If
            ' Each statistic divides the difference less one bound by Config.Value03. Continuing
            ' the example with Lambda 10.5 and Value03 1: LeftSlope = 0.5 + 2 = 2.5 and Beta = 0.5
            ' - 2 = -1.5.
            LeftSlope = (Lambda - MidPoint - InnerValue) / Config.Value03
            Beta = (Lambda - MidPoint - Epsilon) / Config.Value03

            ' LeftSlope is negated so each probability is the one-sided value of its own test,
            ' and the larger of the two is the overall result.
            ConfidenceLevel = DistributionFunctions.StudentTCdf(-LeftSlope, Config.Value10)
            PValue = DistributionFunctions.StudentTCdf(Beta, Config.Value10)
            AbsDelta = Math.Max(ConfidenceLevel, PValue)
            ' The magnitude of the t quantile for ResidualValue, using the same Config.Value10,
            ' serves as the critical value in the range check.
            Epsilon2 = Math.Abs(DistributionFunctions.ComputeQuantile(ResidualValue, Config.Value10))

            ' ReDim drops any earlier contents; slots 1 to 7 are filled and slot 0 stays empty.
            ReDim ControlItems(7)
            ControlItems(1) = ListSamples.FormatNumberValue(InnerValue, NumberFormat) & StringTable.ReadString(997044) & Curves(2).Label & StringTable.ReadString(1004938) & Curves(1).Label & StringTable.ReadString(997037) & ListSamples.FormatNumberValue(Epsilon, NumberFormat)
            ControlItems(2) = ListSamples.FormatNumberValue(ConfidenceLevel, ValueFormat)
            ControlItems(3) = ListSamples.FormatNumberValue(PValue, ValueFormat)
            ControlItems(4) = ListSamples.FormatNumberValue(AbsDelta, ValueFormat)
            ' The flag is 1 only when both tests pass. With Epsilon2 1.8, LeftSlope 2.5 passes but
            ' Beta -1.5 does not, so the flag is 0.
            If LeftSlope > Epsilon2 And Beta < -Epsilon2 Then
                ControlItems(5) = StringTable.ReadString(202321) : IsOutsideRange = 1
            Else
                ControlItems(5) = StringTable.ReadString(202328) : IsOutsideRange = 0
            End If
            ControlItems(6) = ListSamples.FormatNumberValue(Lambda - MidPoint, NumberFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(Config.Value03, DepthFormat)

            ' Items are written in the order 1, 6, 7, 2, 3, 4, 5, not by index, and only item 4,
            ' the larger probability, carries DefaultFlag.
            AutoReportModule.AppendValues(
                   ControlItems(1), 0,
                   ControlItems(6), 0,
                   ControlItems(7), 0,
                   ControlItems(2), 0,
                   ControlItems(3), 0,
                   ControlItems(4), DefaultFlag,
                   ControlItems(5), 0,
                   HeTestOptions, "", 0)

            ' VB And evaluates all three conditions, so both Minimum values are read even when the
            ' first test is false.
            If Curves(1).Minimum.Value > 0 And Curves(2).Minimum.Value > 0 And Not ColumnWidth = 0 Then
                ReDim _messageParts(1)
                _messageParts(1) = StringTable.ReadString(1004943)
                _messageParts(1) &= StringTable.ReadString(1005103)
                _messageParts(1) &= StringTable.ReadString(1005293)
                _messageParts(1) &= StringTable.ReadString(1003885)

                ' IsOutsideRange, set while building the result row, chooses the text for the
                ' first placeholder, so this block must stay after the row is built.
                If IsOutsideRange = 1 Then
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1005370), StringTable.ReadString(5922))
                Else
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1005389), StringTable.ReadString(5922))
                End If

                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Minimum.Value), StringTable.ReadString(5922))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Minimum.Value), StringTable.ReadString(5922))

                ' These two replacements pass an empty fallback, unlike the three above.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912192), ListSamples.FormatNumberValue(AbsDelta, ValueFormat), "")

                AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            ' Runs after the result row and the optional paragraph, with fixed spacing values.
            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
