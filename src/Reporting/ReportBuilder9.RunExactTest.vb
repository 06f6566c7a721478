' Builds a table on ruler 8: a title and three header rows, then up to three result rows. The rows
' come from the ExactProb, ZProb and zProbcc results of MannWhitneyCorrected and MannWhitneyExact,
' and each row is enabled by its own non-zero field (ScaleFactor, Margin, Padding). Rank sums and
' probabilities are stored in shared class fields (Slope, Intercept, Mean, Median), so those
' fields keep this table's values after the call. The first row that reaches a verdict sets
' IsOutsideRange, testName and the two probabilities, and these later feed the optional
' explanatory paragraph. Footers and a keep-together layout close the block.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder9
        ''' <summary>
        ''' MannWhitneyCorrected, MannWhitneyExact and Curves(1)/Curves(2) must be populated before
        ''' this runs, since every row and the paragraph are built from them.
        ''' </summary>
        Private Sub RunExactTest()
            ' These hold the probabilities of whichever row first sets IsOutsideRange; they stay 0
            ' and testName stays Nothing if no row does.
            Dim upperProb, lowerProb As Double
            Dim testName As String

            ' The seven tab positions match the seven columns that each header Invoke and each
            ' AppendValues row passes.
            AutoReportModule.SetTabs(_rulers(8), 7L, 0.5, 2.2, 4.3, 5, 5.8, 6.5, 7.5, 0, 0, 1, 1, 1, 1, 1)
            AutoReportModule.ApplyRulerJustifications(_rulers(8), HeTestOptions)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(638523), 0, HeTestOptions)
            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(993712), 0, HeTestOptions)

            AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(422939), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(422939), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993689), 0, HeTestOptions)

            AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(826714), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(826714), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
            ' Slope and Intercept hold the first rank sum of each result, which is shown in
            ' columns 2 and 4 of every row.
            Slope = MannWhitneyCorrected.SumRanks(1)
            Intercept = MannWhitneyExact.SumRanks(1)
            ' -1.7E+308 marks an exact probability that is unavailable because of tie sets; it is
            ' still formatted into the row, and the check below uses it to leave the verdict
            ' blank.
            If MannWhitneyCorrected.NumTieSets = 0 Then
                Mean = MannWhitneyCorrected.ExactProb.Upper
            Else
                Mean = -1.7E+308
            End If
            If MannWhitneyExact.NumTieSets = 0 Then
                Median = MannWhitneyExact.ExactProb.Lower
            Else
                Median = -1.7E+308
            End If

            ' Example: means of 10 and 30 give a MidPoint of 20. With DegreesOfFreedom non-zero,
            ' OuterPercent 10 and BottomPercent 5, Epsilon is 2 and InnerValue is 1; otherwise the
            ' raw percents are used unchanged.
            MidPoint = (Curves(1).Points(1).Mean + Curves(2).Points(2).Mean) / 2
            If DegreesOfFreedom <> 0 Then
                Epsilon = MidPoint * (OuterPercent / 100)
                InnerValue = MidPoint * (BottomPercent / 100)
            Else
                Epsilon = OuterPercent
                InnerValue = BottomPercent
            End If

            ' -1 means no verdict yet. The first row whose probabilities are both usable sets it
            ' to 1 or 0, and later rows only fill their own verdict column.
            IsOutsideRange = -1

            If ScaleFactor <> 0 Then
                ReDim ControlItems(7)
                ControlItems(1) = StringTable.ReadString(999509)
                ' Column 7 joins the two bounds computed above with a separator string; it is
                ' filled out of order but passed second to AppendValues.
                ControlItems(7) = ListSamples.FormatNumberValue(InnerValue, NumberFormat) & StringTable.ReadString(1006625) & ListSamples.FormatNumberValue(Epsilon, NumberFormat)
                ControlItems(2) = Slope
                ControlItems(3) = ListSamples.FormatNumberValue(Mean, ValueFormat)
                ControlItems(4) = Intercept
                ControlItems(5) = ListSamples.FormatNumberValue(Median, ValueFormat)
                ' With ties, the exact row shows no verdict and leaves IsOutsideRange at -1, so
                ' the next enabled row decides instead.
                If Mean <> -1.7E+308 And Median <> -1.7E+308 Then
                    ' Both probabilities must be under half of ResidualValue. With ResidualValue
                    ' 0.05 the threshold is 0.025: 0.01 and 0.02 give 1, while 0.01 and 0.03 give
                    ' 0.
                    If Mean < ResidualValue / 2 And Median < ResidualValue / 2 Then
                        ControlItems(6) = StringTable.ReadString(202321)
                        IsOutsideRange = 1
                    Else
                        ControlItems(6) = StringTable.ReadString(202328)
                        IsOutsideRange = 0
                    End If
                    ' The exact row records a fixed string-table name here, while the other two
                    ' rows record their own label.
                    testName = StringTable.ReadString(733450)
                    upperProb = Mean
                    lowerProb = Median
                Else
                    ControlItems(6) = ""
                End If
                AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(7), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)
            End If

            If Margin <> 0 Then
                ReDim ControlItems(7)
                ' This overwrites Mean and Median, so after the method these fields hold the last
                ' enabled row's probabilities, while upperProb and lowerProb keep the deciding
                ' row's values.
                Mean = MannWhitneyCorrected.ZProb.Upper
                Median = MannWhitneyExact.ZProb.Lower
                ControlItems(1) = StringTable.ReadString(761121)
                ControlItems(7) = ListSamples.FormatNumberValue(InnerValue, NumberFormat) & StringTable.ReadString(1006625) & ListSamples.FormatNumberValue(Epsilon, NumberFormat)
                ControlItems(2) = Slope
                ControlItems(3) = ListSamples.FormatNumberValue(Mean, ValueFormat)
                ControlItems(4) = Intercept
                ControlItems(5) = ListSamples.FormatNumberValue(Median, ValueFormat)
                ' These values are captured only when no earlier row decided, so an enabled exact
                ' row without ties takes precedence.
                If IsOutsideRange = -1 Then
                    testName = CStr(ControlItems(1))
                    upperProb = Mean
                    lowerProb = Median
                End If
                If Mean < ResidualValue / 2 And Median < ResidualValue / 2 Then
                    ControlItems(6) = StringTable.ReadString(202321)
                    If IsOutsideRange = -1 Then
                        IsOutsideRange = 1
                    End If
                Else
                    ControlItems(6) = StringTable.ReadString(202328)
                    If IsOutsideRange = -1 Then
                        IsOutsideRange = 0
                    End If
                End If
                AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(7), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)
            End If

            If Padding <> 0 Then
                ReDim ControlItems(7)
                ' This row repeats the previous row's steps with the zProbcc pair and decides only
                ' if both earlier rows left IsOutsideRange at -1.
                Mean = MannWhitneyCorrected.zProbcc.Upper
                Median = MannWhitneyExact.zProbcc.Lower
                ControlItems(1) = StringTable.ReadString(999522)
                ControlItems(7) = ListSamples.FormatNumberValue(InnerValue, NumberFormat) & StringTable.ReadString(1006625) & ListSamples.FormatNumberValue(Epsilon, NumberFormat)
                ControlItems(2) = Slope
                ControlItems(3) = ListSamples.FormatNumberValue(Mean, ValueFormat)
                ControlItems(4) = Intercept
                ControlItems(5) = ListSamples.FormatNumberValue(Median, ValueFormat)
                If IsOutsideRange = -1 Then
                    testName = CStr(ControlItems(1))
                    upperProb = Mean
                    lowerProb = Median
                End If
                If Mean < ResidualValue / 2 And Median < ResidualValue / 2 Then
                    ControlItems(6) = StringTable.ReadString(202321)
                    If IsOutsideRange = -1 Then
                        IsOutsideRange = 1
                    End If
                Else
                    ControlItems(6) = StringTable.ReadString(202328)
                    If IsOutsideRange = -1 Then
                        IsOutsideRange = 0
                    End If
                End If
                AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(7), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)
            End If

            ' The first footer is always added; the second is added only when the exact row was
            ' requested.
            AutoReportModule.AddFooterText(StringTable.ReadString(1006646), 0, HeTestOptions, 0)
            If ScaleFactor <> 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1000025), 0, HeTestOptions, 0)
            End If
            ' The paragraph requires both groups to have at least one Minimum entry and
            ' ColumnWidth to be non-zero; the two counts are written into it.
            If Curves(1).Minimum.Count > 0 And Curves(2).Minimum.Count > 0 And ColumnWidth <> 0 Then
                ReDim _messageParts(1)
                _messageParts(1) = StringTable.ReadString(1004943)
                _messageParts(1) &= StringTable.ReadString(1006834)
                _messageParts(1) &= StringTable.ReadString(1007334)
                _messageParts(1) &= StringTable.ReadString(1006022)
                _messageParts(1) &= StringTable.ReadString(1005293)
                _messageParts(1) &= StringTable.ReadString(1003885)

                ' When IsOutsideRange is 0, or still -1 because no row decided, the second wording
                ' pair is used.
                If IsOutsideRange = 1 Then
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1005370), StringTable.ReadString(5922))
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1006031), StringTable.ReadString(5922))
                Else
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1005389), StringTable.ReadString(5922))
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1006379), StringTable.ReadString(5922))
                End If

                ' testName is passed with an empty fallback and is Nothing when no row decided.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1007594), testName, "")

                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Minimum.Count), StringTable.ReadString(5922))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Minimum.Count), StringTable.ReadString(5922))

                ' ResidualValue and the deciding row's two probabilities are passed with empty
                ' fallbacks, formatted the same way as in the table rows.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912192), ListSamples.FormatNumberValue(upperProb, ValueFormat), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(998640), ListSamples.FormatNumberValue(lowerProb, ValueFormat), "")

                AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            ' This is called last, once every row, footer and the paragraph for this block have
            ' been added.
            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
