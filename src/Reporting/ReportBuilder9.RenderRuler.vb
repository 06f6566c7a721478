' Builds one report block for a comparison of two curves: it sets up tab stops, a title and three
' header rows, then derives two one-sided t statistics from the curves' confidence ranges and
' appends one data row with a verdict. An explanatory paragraph follows only when both curves have
' minimum entries and ColumnWidth is non-zero. A keep-together layout is applied last. Every call
' shares the HeTestOptions value, and the method leaves its results in class fields such as
' IsOutsideRange, ConfidenceLevel and PValue.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9

    Private Sub RenderRuler()
        ' Eight tab positions, each followed by a flag value. The ruler is configured before any
        ' text is written so that the header and data rows below line up in the same columns.
        Call AutoReportModule.SetEightTabs(_rulers(6), 8L, 0.5, 2.8, 3.4, 4.2, 5.1, 5.6, 6.3, 7.4, 0, 1, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.ApplyRulerJustifications(_rulers(6), HeTestOptions)
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(638086), 0, HeTestOptions)
        ' Three header rows of eight cells each. The third row puts FileName in its last cell.
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(687815), 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, StringTable.ReadString(993712), 0, HeTestOptions)
        Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, "", 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993689), 0, HeTestOptions)
        Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(830499), 0, StringTable.ReadString(423047), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)

        ' MidPoint averages the first point of curve 1 and the second point of curve 2; Lambda
        ' averages the two crossed points.
        MidPoint = (Curves(1).Points(1).ConfidenceRange + Curves(2).Points(2).ConfidenceRange) / 2

        Lambda = (Curves(1).Points(2).ConfidenceRange + Curves(2).Points(1).ConfidenceRange) / 2

        ' When DegreesOfFreedom is true, both margins are percentages of MidPoint. For example,
        ' MidPoint 10 with OuterPercent 20 gives Epsilon 2; otherwise the percent fields are used
        ' as absolute margins.
        If DegreesOfFreedom Then
            Epsilon = MidPoint * (OuterPercent / 100.0)
            InnerValue = MidPoint * (BottomPercent / 100.0)
        Else
            Epsilon = OuterPercent
            InnerValue = BottomPercent
        End If

        ' With Lambda 11, MidPoint 10, InnerValue -2 and Config.Value03 1, LeftSlope is 3. With
        ' Epsilon 2, Beta is -1. A zero Config.Value03 would make both divisions non-finite.
        LeftSlope = (Lambda - MidPoint - InnerValue) / Config.Value03

        Beta = (Lambda - MidPoint - Epsilon) / Config.Value03

        ' LeftSlope is negated so that both tails are measured as lower-tail probabilities. The
        ' larger of the two is kept in AbsDelta.
        ConfidenceLevel = DistributionFunctions.StudentTCdf(-LeftSlope, Config.Value10)
        PValue = DistributionFunctions.StudentTCdf(Beta, Config.Value10)
        AbsDelta = Math.Max(ConfidenceLevel, PValue)

        ' The critical value is made positive so that the same magnitude can bound LeftSlope from
        ' below and Beta from above.
        Epsilon2 = Math.Abs(DistributionFunctions.ComputeQuantile(ResidualValue, Config.Value10))

        ReDim ControlItems(8)
        ' The cells are filled out of index order, and index 0 is never used. The order in which
        ' AppendValues receives them below decides the column order.
        ControlItems(1) = ListSamples.FormatNumberValue(InnerValue, NumberFormat) & StringTable.ReadString(997044) & Curves(2).Label & StringTable.ReadString(1004938) & Curves(1).Label & StringTable.ReadString(997037) & ListSamples.FormatNumberValue(Epsilon, NumberFormat)
        ControlItems(4) = ListSamples.FormatNumberValue(Lambda - MidPoint, NumberFormat)
        ControlItems(8) = ListSamples.FormatNumberValue(Config.Value03, DepthFormat)
        ControlItems(2) = ListSamples.FormatNumberValue(LeftSlope, CoordinateFormat)
        ControlItems(3) = ListSamples.FormatNumberValue(Beta, CoordinateFormat)
        ControlItems(5) = ListSamples.FormatNumberValue(Config.Value10, StringTable.ReadString(5922))
        ControlItems(7) = ListSamples.FormatNumberValue(AbsDelta, ValueFormat)

        ' The first verdict and flag 1 apply only when both statistics pass the critical value. In
        ' the example above, Beta -1 fails whenever Epsilon2 exceeds 1.
        If LeftSlope > Epsilon2 And Beta < -Epsilon2 Then
            ControlItems(6) = StringTable.ReadString(202321)
            IsOutsideRange = 1
        Else
            ControlItems(6) = StringTable.ReadString(202328)
            IsOutsideRange = 0
        End If

        Call AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(4), DefaultFlag, ControlItems(8), DefaultFlag, ControlItems(2), 0, ControlItems(3), 0, ControlItems(5), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)

        ' The explanatory paragraph is built from six concatenated template pieces. Its
        ' placeholders are then replaced in turn: first the verdict-specific wording, then both
        ' minimum counts, the residual, and the two probabilities.
        If Curves(1).Minimum.Count > 0 And Curves(2).Minimum.Count > 0 And Not (ColumnWidth = 0) Then
            ReDim _messageParts(1)
            _messageParts(1) = StringTable.ReadString(1004943)
            _messageParts(1) = _messageParts(1) & StringTable.ReadString(1005428)
            _messageParts(1) = _messageParts(1) & StringTable.ReadString(1005758)
            _messageParts(1) = _messageParts(1) & StringTable.ReadString(1006022)
            _messageParts(1) = _messageParts(1) & StringTable.ReadString(1005293)
            _messageParts(1) = _messageParts(1) & StringTable.ReadString(1003885)

            If IsOutsideRange = 1 Then
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1005370), StringTable.ReadString(5922))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1006031), StringTable.ReadString(5922))
            Else
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1005389), StringTable.ReadString(5922))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1006379), StringTable.ReadString(5922))
            End If

            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Minimum.Count), StringTable.ReadString(5922))
            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Minimum.Count), StringTable.ReadString(5922))
            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912192), ListSamples.FormatNumberValue(ConfidenceLevel, ValueFormat), "")
            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(998640), ListSamples.FormatNumberValue(PValue, ValueFormat), "")

            Call AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
        End If

        ' The layout is applied after the rows and the optional paragraph, so that it covers
        ' everything this method has added.
        Call AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
