' Builds one table of variance sources and appends it at Cursor, followed by a one-line grade and
' a layout step. It does this in a fixed order: title, two header rows, seven data rows, grade,
' then layout. Every data row follows the same pattern. The first column is a name, and the next
' three are square roots of variances, scaled by SigmaMultiplier. The last two compare the row's
' middle variance with TotalVariance. _rowValues is re-created for each row and filled from index
' 1, so index 0 is never written. Because each call writes at Cursor, the order of the calls is
' the order of the printed table.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder
    Private Sub BuildReport3()
        ' ActiveCount is reset to zero before any row is written.
        ActiveCount = 0
        ' The justifications come from Rulers(8), and the title from Labels(2). Both are applied
        ' before the headings so that the rows below use them.
        AutoReportModule.ApplyRulerJustifications(Rulers(8), Cursor)
        AutoReportModule.SetReportTitleOnly(Labels(2), 0, Cursor)
        ' The two interval headings show 100 × (1 − SignificanceLevel), so a SignificanceLevel of 0.05 gives
        ' 95.
        AutoReportModule.Invoke("", 0, StringTable.ReadString(370220) & 100 * (1 - SignificanceLevel) & StringTable.ReadString(29421), 0, SigmaMultiplier, ValuePrecision, StringTable.ReadString(370291) & 100 * (1 - SignificanceLevel) & StringTable.ReadString(29421), 0, StringTable.ReadString(1111290), 0, StringTable.ReadString(830375), 0, Cursor)
        ' The second heading row pairs with the one above, column for column, through its
        ' alternating text and zero arguments.
        AutoReportModule.Invoke(Labels(30), 0, Labels(10), 0, StringTable.ReadString(671639), 0, Labels(10), 0, StringTable.ReadString(834518), 0, StringTable.ReadString(1111430), 0, Cursor)
        ' A fresh array per row means a cell left unset holds Nothing rather than a value from the
        ' row before.
        _rowValues = New Object(6) {}
        ' The first row is labelled with FirstFactorName. Every later row takes its label from
        ' StringTable.
        _rowValues(1) = FirstFactorName
        ' Columns 2 to 4 print the square root of each variance, scaled by SigmaMultiplier, and formatted
        ' with Names(1). The percentage columns use Names(2).
        _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(1)) * SigmaMultiplier, Names(1))
        ' A negative variance makes Math.Sqrt return NaN, which is then passed to
        ' FormatNumberValue.
        _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(1)) * SigmaMultiplier, Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(1)) * SigmaMultiplier, Names(1))
        ' Column 5 is the square root of this source's share of TotalVariance, and column 6 is the share
        ' itself. With Loads(1) = 4 and TotalVariance = 16, they print 50 and 25.
        _rowValues(5) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(1) / TotalVariance), Names(2))
        ' Neither percentage guards against a zero TotalVariance. In Double arithmetic that gives
        ' Infinity, or NaN when the numerator is also zero.
        _rowValues(6) = ListSamples.FormatNumberValue(100 * Loads(1) / TotalVariance, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
        _rowValues = New Object(6) {}
        _rowValues(1) = StringTable.ReadString(1111455)
        ' Index 2 of Sigmas, Loads and Taus feeds this row, just as index 1 fed the row above.
        _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(2)) * SigmaMultiplier, Names(1))
        _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(2)) * SigmaMultiplier, Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(2)) * SigmaMultiplier, Names(1))
        _rowValues(5) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(2) / TotalVariance), Names(2))
        _rowValues(6) = ListSamples.FormatNumberValue(100 * Loads(2) / TotalVariance, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
        _rowValues = New Object(6) {}
        _rowValues(1) = StringTable.ReadString(1111267)
        ' This row reads index 3 of the three arrays.
        _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(3)) * SigmaMultiplier, Names(1))
        _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(3)) * SigmaMultiplier, Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(3)) * SigmaMultiplier, Names(1))
        _rowValues(5) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(3) / TotalVariance), Names(2))
        _rowValues(6) = ListSamples.FormatNumberValue(100 * Loads(3) / TotalVariance, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
        ' This row draws on the named reproducibility values instead of the indexed arrays. It
        ' also allocates an eighth slot, which is passed through to AppendValues.
        _rowValues = New Object(7) {}
        _rowValues(1) = StringTable.ReadString(1111326)
        ' Unlike the indexed rows, SigmaMultiplier is written first here. Multiplication is
        ' commutative, so the printed value is the same.
        _rowValues(2) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(ReproducibilityLower), Names(1))
        _rowValues(3) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(ReproducibilityVariance), Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(ReproducibilityUpper), Names(1))
        ' This row takes its percentages from ReproducibilityVariance, the value also shown in column 3, matching
        ' how the other rows use their middle column.
        _rowValues(5) = ListSamples.FormatNumberValue(100 * Math.Sqrt(ReproducibilityVariance / TotalVariance), Names(2))
        _rowValues(6) = ListSamples.FormatNumberValue(100 * ReproducibilityVariance / TotalVariance, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
        _rowValues = New Object(6) {}
        _rowValues(1) = StringTable.ReadString(1111357)
        ' Index 4 of the arrays comes after the reproducibility row, so the printed order is index
        ' 1, 2, 3, reproducibility, then index 4.
        _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(4)) * SigmaMultiplier, Names(1))
        _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(4)) * SigmaMultiplier, Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(4)) * SigmaMultiplier, Names(1))
        _rowValues(5) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(4) / TotalVariance), Names(2))
        _rowValues(6) = ListSamples.FormatNumberValue(100 * Loads(4) / TotalVariance, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
        _rowValues = New Object(6) {}
        _rowValues(1) = StringTable.ReadString(1111384)
        ' The measurement row takes its three variances from MeasurementVarianceLower,
        ' MeasurementVariance and MeasurementVarianceUpper. The grade below reuses its percentage.
        _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVarianceLower) * SigmaMultiplier, Names(1))
        _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVariance) * SigmaMultiplier, Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVarianceUpper) * SigmaMultiplier, Names(1))
        _rowValues(5) = ListSamples.FormatNumberValue(100 * Math.Sqrt(MeasurementVariance / TotalVariance), Names(2))
        _rowValues(6) = ListSamples.FormatNumberValue(100 * MeasurementVariance / TotalVariance, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
        _rowValues = New Object(6) {}
        _rowValues(1) = StringTable.ReadString(1111399)
        ' The total row uses TotalVarianceLower, TotalVariance and TotalVarianceUpper, and
        ' TotalVariance is also the divisor for every percentage above.
        _rowValues(2) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVarianceLower) * SigmaMultiplier, Names(1))
        _rowValues(3) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVariance) * SigmaMultiplier, Names(1))
        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVarianceUpper) * SigmaMultiplier, Names(1))
        ' This total row divides TotalVariance by itself, so both percentages are fixed at 100 rather than
        ' computed.
        _rowValues(5) = ListSamples.FormatNumberValue(100.0, Names(2))
        _rowValues(6) = ListSamples.FormatNumberValue(100.0, Names(2))
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
        ' The grade uses the same ratio that the MeasurementVariance row prints, divided by 100. Each upper
        ' bound is exclusive, so with MeasurementVariance = 0.09 and TotalVariance = 1 the ratio is exactly 0.3 and
        ' falls to the last branch. A NaN ratio, such as one from a negative MeasurementVariance, fails every
        ' test and also lands there.
        If Math.Sqrt(MeasurementVariance / TotalVariance) < 0.1 Then
            ' Labels(50) through Labels(52) cover the first three bands. Each is written through
            ' AddBottomInfo1Parts with the same Cursor and a final argument of 3.
            AutoReportModule.AddBottomInfo1Parts(Labels(50), 0, Cursor, 3)
        ElseIf Math.Sqrt(MeasurementVariance / TotalVariance) < 0.2 Then
            AutoReportModule.AddBottomInfo1Parts(Labels(51), 0, Cursor, 3)
        ElseIf Math.Sqrt(MeasurementVariance / TotalVariance) < 0.3 Then
            AutoReportModule.AddBottomInfo1Parts(Labels(52), 0, Cursor, 3)
        Else
            ' The last band joins two labels around a StringTable entry into a single line.
            AutoReportModule.AddBottomInfo1Parts(Labels(53) & StringTable.ReadString(50523) & Labels(54), 0, Cursor, 3)
        End If
        ' The layout is applied only after the grade is written, so it covers everything this
        ' method appended. The numeric arguments are passed through to ApplyKeepTogetherLayout
        ' unchanged.
        AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
