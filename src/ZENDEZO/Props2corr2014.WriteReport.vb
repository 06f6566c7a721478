' Writes one report block from the detail item's ratio equivalence values, but only when its tail
' check flag is nonzero. It stores range and label text in class fields, sets a title and subtitle
' on _header, applies ruler tab stops, writes three header rows and one eight-column data row,
' adds a footer and finally applies keep-together layout. Every call writes into _header, so the
' steps must run in this order for rows to appear as laid out.
Namespace ZENDEZO
    Partial Public NotInheritable Class Props2corr2014

        Private Sub WriteReport()

            ' Any nonzero value enables the block; zero skips it and leaves _header untouched.
            If _detailItem.TailCheckEnabled <> 0 Then

                ' RangeText is a class field, so the text built from the two bounds stays set
                ' after this method returns.
                RangeText = Reporting.StringTable.ReadString(1305205) & _detailItem.RatioEquivalence.LowBound & Reporting.StringTable.ReadString(1305222) & _detailItem.RatioEquivalence.UpBound
                LabelSuffix = Reporting.StringTable.ReadString(993689)

                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1305247), 0, _header)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1303799) & RangeText & Reporting.StringTable.ReadString(1303808) & LabelSuffix, 0, _header, 3)

                ' Ten tab widths go to ruler 15 under preset 4, and that ruler's justifications
                ' are then applied to _header.
                Dim tabs As Double() = {0.0, 0.5, 1.7, 0.9, 0.9, 0.9, 0.9, 0.9, 0.3, 0.8}
                Reporting.AutoReportModule.ApplyTabPreset(4, tabs, _rulers(15))
                Reporting.AutoReportModule.ApplyRulerJustifications(_rulers(15), _header)

                ' Each header row passes eight cells, each followed by 0, matching the eight
                ' values in the data row below.
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(525666), 0, Reporting.StringTable.ReadString(980504), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(980523), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1303827), 0, Reporting.StringTable.ReadString(826242), 0, _header)
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(301959), 0, Reporting.StringTable.ReadString(850397), 0, Reporting.StringTable.ReadString(1106485), 0, Reporting.StringTable.ReadString(976452), 0, Reporting.StringTable.ReadString(1106485), 0, Reporting.StringTable.ReadString(976452), 0, Reporting.StringTable.ReadString(976452), 0, Reporting.StringTable.ReadString(1213158), 0, _header)
                ' The last cell of this third header row embeds _options.AlphaText between two
                ' table strings.
                Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(397575), 0, Reporting.StringTable.ReadString(1303916), 0, Reporting.StringTable.ReadString(294134), 0, Reporting.StringTable.ReadString(825938), 0, Reporting.StringTable.ReadString(294134), 0, Reporting.StringTable.ReadString(825938), 0, Reporting.StringTable.ReadString(825938), 0, Reporting.StringTable.ReadString(917929) & _options.AlphaText & Reporting.StringTable.ReadString(244240), 0, _header)

                ' ReDim without Preserve discards old contents and gives indices 0 to 8; index 0
                ' stays Nothing and only 1 to 8 are written.
                ReDim _rowValues(8)
                _rowValues(1) = Reporting.StringTable.ReadString(1302557)
                _rowValues(2) = Reporting.ListSamples.FormatNumberValue(_detailItem.DiffEquivalence.CI.Value, _detailItem.NumberFormat2)
                ' Statistics are formatted with Rounding, while probabilities and the p-value use
                ' Tolerance.
                _rowValues(3) = Reporting.ListSamples.FormatNumberValue(_detailItem.RatioLower.Statistic, _detailItem.Rounding)
                _rowValues(4) = Reporting.ListSamples.FormatNumberValue(_detailItem.RatioLower.Probability, _detailItem.Tolerance)
                _rowValues(5) = Reporting.ListSamples.FormatNumberValue(_detailItem.RatioUpper.Statistic, _detailItem.Rounding)
                _rowValues(6) = Reporting.ListSamples.FormatNumberValue(_detailItem.RatioUpper.Probability, _detailItem.Tolerance)
                _rowValues(7) = Reporting.ListSamples.FormatNumberValue(_detailItem.RatioEquivalence.PValue, _detailItem.Tolerance)
                ' The decision is placed as is, without number formatting.
                _rowValues(8) = _detailItem.RatioEquivalence.Decision

                Reporting.AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _header, "", 0)
                Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1302708), 0, _header, 0)

                ' Runs last so the layout covers every row added above.
                Reporting.AutoReportModule.ApplyKeepTogetherLayout(_header, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            End If

        End Sub

    End Class
End Namespace
