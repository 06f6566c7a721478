' Writes one tolerance section of a report through AutoReportModule, with every call writing at
' the shared Cursor. It first sets the rulers and the title, then writes two header rows. Next
' come seven table rows: each has a label, three spread values (square root of a variance times
' SigmaMultiplier) and a percent of ToleranceWidth. After the table it writes bottom lines for
' Altitude, Temperature and ToleranceWidth, then a rating chosen from PercentTolerance, and
' finally a keep-together layout. One class-level buffer, _rowValues, is resized or reused for
' each row, and the method leaves PercentTolerance set on the instance.
Namespace Reporting

    Partial Friend NotInheritable Class ReportBuilder

        Private Sub BuildReport5()
            ' Every percent column divides by ToleranceWidth, so a zero or negative value skips the
            ' whole section instead of printing infinite or negative percents.
            If ToleranceWidth <= 0 Then
                Return
            End If
            ' ActiveCount is reset at the start of the section and is not read again in this
            ' method.
            ActiveCount = 0
            ' Rulers(8) and Labels(6) set the ruler justification and the title before any row is
            ' appended, so the rows that follow use this layout.
            AutoReportModule.ApplyRulerJustifications(Rulers(8), Cursor)
            AutoReportModule.SetReportTitleOnly(Labels(6), 0, Cursor)
            ' 100 * (1 - SignificanceLevel) is concatenated into both header captions, e.g. SignificanceLevel
            ' 0.05 prints "95".
            AutoReportModule.Invoke("", 0, StringTable.ReadString(370220) & 100 * (1 - SignificanceLevel) & StringTable.ReadString(29421), 0, SigmaMultiplier, ValuePrecision, StringTable.ReadString(370291) & 100 * (1 - SignificanceLevel) & StringTable.ReadString(29421), 0, StringTable.ReadString(830375), 0, "", 0, Cursor)
            AutoReportModule.Invoke(Labels(30), 0, Labels(10), 0, StringTable.ReadString(671639), 0, Labels(10), 0, StringTable.ReadString(877146), 0, "", 0, Cursor)

            ' ReDim drops the previous row's values and allows indices 0 to 6. Index 0 is never
            ' filled, and index 6 is left unassigned but is still passed to AppendValues as the
            ' sixth value.
            ReDim _rowValues(6)
            ' Only the first row takes its label from FirstFactorName; every other row reads its
            ' label from StringTable.
            _rowValues(1) = FirstFactorName
            ' Each array entry is a variance. Its square root is a standard deviation, scaled by
            ' SigmaMultiplier, e.g. variance 0.04 with SigmaMultiplier 6 gives 0.2 * 6 = 1.2.
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(1)) * SigmaMultiplier, Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(1)) * SigmaMultiplier, Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(1)) * SigmaMultiplier, Names(1))
            ' Percent column: SigmaMultiplier * 100 * sqrt(variance) / ToleranceWidth, e.g. 6 * 100 * 0.2 / 12
            ' = 10. It is formatted with Names(2), while the spread columns use Names(1).
            _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * 100 * Math.Sqrt(Loads(1)) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)

            ' Second row: the same formulas as the first row, applied to element 2 of Sigmas,
            ' Loads and Taus.
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(1111455)
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(2)) * SigmaMultiplier, Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(2)) * SigmaMultiplier, Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(2)) * SigmaMultiplier, Names(1))
            _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * 100 * Math.Sqrt(Loads(2)) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)

            ' Third row: element 3 of the three variance arrays.
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(1111267)
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(3)) * SigmaMultiplier, Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(3)) * SigmaMultiplier, Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(3)) * SigmaMultiplier, Names(1))
            _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * 100 * Math.Sqrt(Loads(3)) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)

            ' This row is sized to 7, so AppendValues gets a seventh value pair, _rowValues(7),
            ' which is never assigned. The row sits between array elements 3 and 4. Its three
            ' spread columns come from ReproducibilityLower, ReproducibilityVariance and
            ' ReproducibilityUpper, and only the middle value feeds the percent.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1111326)
            ' Here the multiply comes before the Sqrt, unlike the other rows, but the product is
            ' the same.
            _rowValues(2) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(ReproducibilityLower), Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(ReproducibilityVariance), Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(ReproducibilityUpper), Names(1))
            _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * 100 * Math.Sqrt(ReproducibilityVariance) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)

            ' Fourth row: element 4 of Sigmas, Loads and Taus, with the percent again taken from
            ' Loads only.
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(1111357)
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(4)) * SigmaMultiplier, Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(4)) * SigmaMultiplier, Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(4)) * SigmaMultiplier, Names(1))
            _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * 100 * Math.Sqrt(Loads(4)) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)

            ' Measurement row: lower, point and upper variance. The percent is taken from the
            ' point value, e.g. variance 0.09 with SigmaMultiplier 6 and ToleranceWidth 12 gives 6
            ' * 100 * 0.3 / 12 = 15.
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(1111384)
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVarianceLower) * SigmaMultiplier, Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVariance) * SigmaMultiplier, Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVarianceUpper) * SigmaMultiplier, Names(1))
            ' PercentTolerance is kept because it alone decides the rating below, so it must be assigned
            ' before the threshold checks.
            PercentTolerance = SigmaMultiplier * 100 * Math.Sqrt(MeasurementVariance) / ToleranceWidth
            _rowValues(5) = ListSamples.FormatNumberValue(PercentTolerance, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)

            ' Last table row: total variance with its lower and upper bounds. This ReDim leaves
            ' the buffer at size 6 for the bottom lines that follow.
            ReDim _rowValues(6)
            _rowValues(1) = StringTable.ReadString(1111399)
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVarianceLower) * SigmaMultiplier, Names(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVariance) * SigmaMultiplier, Names(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVarianceUpper) * SigmaMultiplier, Names(1))
            _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * 100 * Math.Sqrt(TotalVariance) / ToleranceWidth, Names(2))
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)

            ' The buffer is reused without a ReDim. Only indices 1 to 3 are overwritten and passed
            ' on; indices 4 to 6 still hold the total row's values but are not used below.
            _rowValues(1) = Altitude
            _rowValues(2) = Temperature
            _rowValues(3) = ToleranceWidth
            ' The two calls with string 295317 bracket the three value lines. Calls without a
            ' value pass only a caption, with Cursor moved to the third argument.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1111472), 0, Cursor, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, Cursor, 0)
            ' Each value line pairs a caption with one buffered value, formatted with
            ' ValuePrecision like the table cells.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1111535), 0, _rowValues(1), ValuePrecision, Cursor, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1111568), 0, _rowValues(2), ValuePrecision, Cursor, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(877146), 0, _rowValues(3), ValuePrecision, Cursor, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, Cursor, 0)

            ' Bounds are exclusive, so exactly 10 falls in the second band. If MeasurementVariance is negative,
            ' Sqrt returns NaN, every comparison is false, and the last label is chosen.
            If PercentTolerance < 10 Then
                ' Every rating branch passes 3 as the final argument, so all bands are written the
                ' same way.
                AutoReportModule.AddBottomInfo2Parts(Labels(50), 0, Cursor, 3)
            ElseIf PercentTolerance < 20 Then
                AutoReportModule.AddBottomInfo2Parts(Labels(51), 0, Cursor, 3)
            ElseIf PercentTolerance < 30 Then
                AutoReportModule.AddBottomInfo2Parts(Labels(52), 0, Cursor, 3)
            Else
                ' Unlike the other bands, the top band joins two labels with a separator from
                ' StringTable.
                AutoReportModule.AddBottomInfo2Parts(Labels(53) & StringTable.ReadString(50523) & Labels(54), 0, Cursor, 3)
            End If

            ' Runs last, once all header rows, table rows, bottom lines and the rating have been
            ' written at Cursor. The trailing float arguments are fixed layout values that this
            ' method does not compute.
            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
