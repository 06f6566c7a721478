' Builds a table of variance components at Cursor: a title, header rows chosen by
' OmitSecondFactor, then data rows that are each filled into the shared _rowValues array and
' handed to AutoReportModule.AppendValues. When OmitSecondFactor = 0, every row reads variances
' already held in fields (Loads, Sigmas, Taus and the named reproducibility, measurement and total
' fields) and divides its shares by TotalVariance. In the other layout the method derives its own
' components into Stresses(1) to Stresses(3) from the mean squares and Loads(4), and every later
' row in that layout reads those entries. Stresses(3) must therefore be set before any share is
' computed. The table ends with one layout call on the same Cursor.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder

#Region " Methods "

        ''' <summary>
        ''' Writes one table as a title, header rows, one row per source and a closing total row.
        ''' OmitSecondFactor = 0 gives seven rows whose limits come from Sigmas, Taus and their scalar
        ''' counterparts. Any other OmitSecondFactor gives four rows whose limit column is scaled by
        ''' SigmaMultiplier.
        ''' </summary>
        Private Sub BuildReport()
            ' ActiveCount is cleared before anything is written, and nothing below changes it
            ' again.
            ActiveCount = 0
            ' The ruler is applied first, ahead of the title and every header and data row written
            ' at Cursor.
            AutoReportModule.ApplyRulerJustifications(Rulers(5), Cursor)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(872165), 0, Cursor)
            ' Layout 0 writes three header rows, and the first of them fills only cells 5 and 6.
            ' The other layout writes two header rows, so the two layouts differ in header height
            ' as well as in row count.
            If OmitSecondFactor = 0 Then
                ' Both limit headers carry the confidence percentage, so a SignificanceLevel of 0.05
                ' prints 95.
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(370220) & CStr(100 * (1 - SignificanceLevel)) & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & CStr(100 * (1 - SignificanceLevel)) & StringTable.ReadString(29421), 0, "", 0, Cursor)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1111290), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(1111290), 0, Cursor)
                AutoReportModule.Invoke(Labels(30), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(1111305), 0, StringTable.ReadString(1111305), 0, StringTable.ReadString(671639), 0, Cursor)
            Else
                ' SigmaMultiplier fills the fifth header cell and also multiplies column 5 in the rows
                ' below. The seventh cell stays blank because those rows leave column 7 unset.
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1111290), 0, StringTable.ReadString(130270), 0, SigmaMultiplier, ValuePrecision, StringTable.ReadString(1111290), 0, "", 0, Cursor)
                AutoReportModule.Invoke(Labels(30), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(671639), 0, StringTable.ReadString(671639), 0, "", 0, Cursor)
            End If
            ' Each row starts from a fresh Object(7) array, so any cell a layout leaves unset
            ' reaches AppendValues as Nothing rather than as the previous row's value. Index 0 is
            ' never read, and columns 1 to 7 map to indices 1 to 7.
            _rowValues = New Object(7) {}
            _rowValues(1) = FirstFactorName
            If OmitSecondFactor = 0 Then
                ' Every row uses the same format keys: Names(3) for the variance column, Names(1)
                ' for the standard-deviation and limit columns, and Names(2) for the percentage
                ' columns.
                _rowValues(2) = ListSamples.FormatNumberValue(Loads(1), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(1)), Names(1))
                ' Sigmas(i) and Taus(i) are square-rooted just like Loads(i), so columns 5 and 6
                ' sit on the same scale as column 4. A negative entry prints as NaN.
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(1)), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(1)), Names(1))
                ' Column 3 gives the share in variance terms and column 7 in standard-deviation
                ' terms. Loads(1) = 25 with TotalVariance = 100 gives 25 in column 3 and 50 in column 7.
                ' TotalVariance divides every share in this layout and is not checked for zero here.
                _rowValues(7) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(1) / TotalVariance), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Loads(1) / TotalVariance, Names(2))
            Else
                ' Stresses(1) goes negative when TermMeanSquare is below DenominatorMeanSquare, and Math.Sqrt
                ' then returns NaN for columns 4 and 5. For example, TermMeanSquare 12, DenominatorMeanSquare
                ' 4 and Dimensions(3) 2 give 4. With Loads(4) = 4 the total is 8, column 3 shows
                ' 50 and column 6 about 70.7.
                Stresses(1) = (TermMeanSquare - DenominatorMeanSquare) / Dimensions(3)
                Stresses(2) = Loads(4)
                ' Stresses(3) is the denominator for every share in this layout. Stresses(1) = -2
                ' with Stresses(2) = 4 gives a total of 2, so column 3 shows -100 for the first
                ' row and 200 for the rows that use Stresses(2).
                Stresses(3) = Stresses(1) + Stresses(2)
                _rowValues(2) = ListSamples.FormatNumberValue(Stresses(1), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Stresses(1)), Names(1))
                ' Column 5 here is the standard deviation times SigmaMultiplier, not a limit read from
                ' Sigmas or Taus.
                _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(Stresses(1)), Names(1))
                ' Share columns shift left in this layout, so column 6 holds the
                ' standard-deviation share that column 7 holds when OmitSecondFactor = 0.
                _rowValues(6) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Stresses(1) / Stresses(3)), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Stresses(1) / Stresses(3), Names(2))
            End If
            ' The first data row is written here in both layouts. The label cell goes with
            ' precision 0 and each numeric cell with ValuePrecision; in the second layout, column
            ' 7 is passed as Nothing.
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            ' This row and the next two are written only when OmitSecondFactor = 0. They follow
            ' the first row's pattern, using index 2 and then index 3 of Loads, Sigmas and Taus.
            If OmitSecondFactor = 0 Then
                _rowValues = New Object(7) {}
                _rowValues(1) = SecondFactorName
                _rowValues(2) = ListSamples.FormatNumberValue(Loads(2), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(2)), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(2)), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(2)), Names(1))
                _rowValues(7) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(2) / TotalVariance), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Loads(2) / TotalVariance, Names(2))
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            End If
            If OmitSecondFactor = 0 Then
                _rowValues = New Object(7) {}
                _rowValues(1) = StringTable.ReadString(1111267)
                _rowValues(2) = ListSamples.FormatNumberValue(Loads(3), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(3)), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(3)), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(3)), Names(1))
                _rowValues(7) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(3) / TotalVariance), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Loads(3) / TotalVariance, Names(2))
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            End If
            If OmitSecondFactor = 0 Then
                _rowValues = New Object(7) {}
                _rowValues(1) = StringTable.ReadString(1111326)
                ' The reproducibility row takes its variance and both limits from their own fields
                ' rather than from an index into Loads, Sigmas or Taus. Its shares still divide by
                ' TotalVariance.
                _rowValues(2) = ListSamples.FormatNumberValue(ReproducibilityVariance, Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(ReproducibilityVariance), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(ReproducibilityLower), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(ReproducibilityUpper), Names(1))
                _rowValues(7) = ListSamples.FormatNumberValue(100 * Math.Sqrt(ReproducibilityVariance / TotalVariance), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * ReproducibilityVariance / TotalVariance, Names(2))
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            End If
            _rowValues = New Object(7) {}
            _rowValues(1) = StringTable.ReadString(1111357)
            ' Layout 0 reads index 4 of Loads, Sigmas and Taus here. The other layout reads
            ' Stresses(2), which was copied from Loads(4), so both layouts start from the same
            ' variance for this row.
            If OmitSecondFactor = 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(Loads(4), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Loads(4)), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(Sigmas(4)), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Taus(4)), Names(1))
                _rowValues(7) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Loads(4) / TotalVariance), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Loads(4) / TotalVariance, Names(2))
            Else
                _rowValues(2) = ListSamples.FormatNumberValue(Stresses(2), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Stresses(2)), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(Stresses(2)), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Stresses(2) / Stresses(3)), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Stresses(2) / Stresses(3), Names(2))
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            _rowValues = New Object(7) {}
            _rowValues(1) = StringTable.ReadString(1111384)
            ' The test is inverted compared with the blocks around it, so the Else branch is
            ' layout 0. In the other layout this row prints the same Stresses(2) figures as the
            ' row written just before it.
            If OmitSecondFactor <> 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(Stresses(2), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Stresses(2)), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(Stresses(2)), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Stresses(2) / Stresses(3)), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Stresses(2) / Stresses(3), Names(2))
            Else
                ' Layout 0 takes the measurement variance and its limits from dedicated fields,
                ' not from Loads(4), so this row can differ from the previous one.
                _rowValues(2) = ListSamples.FormatNumberValue(MeasurementVariance, Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVariance), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVarianceLower), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(MeasurementVarianceUpper), Names(1))
                _rowValues(7) = ListSamples.FormatNumberValue(100 * Math.Sqrt(MeasurementVariance / TotalVariance), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * MeasurementVariance / TotalVariance, Names(2))
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            _rowValues = New Object(7) {}
            _rowValues(1) = StringTable.ReadString(1111399)
            If OmitSecondFactor = 0 Then
                ' The total row's variance and limits come from TotalVariance and its lower and
                ' upper fields, square-rooted for columns 4 to 6 like every other row.
                _rowValues(2) = ListSamples.FormatNumberValue(TotalVariance, Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVariance), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVarianceLower), Names(1))
                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(TotalVarianceUpper), Names(1))
                ' The total row prints a fixed 100 rather than dividing TotalVariance by itself, so it
                ' reads 100 even when the component shares do not add up to it.
                _rowValues(7) = ListSamples.FormatNumberValue(100.0, Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100.0, Names(2))
            Else
                ' In this layout the total row repeats the Stresses(3) sum, with column 5 scaled
                ' by SigmaMultiplier.
                _rowValues(2) = ListSamples.FormatNumberValue(Stresses(3), Names(3))
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Stresses(3)), Names(1))
                _rowValues(5) = ListSamples.FormatNumberValue(SigmaMultiplier * Math.Sqrt(Stresses(3)), Names(1))
                ' Dividing Stresses(3) by itself gives 100 in both share columns, except when the
                ' total is 0, where 0/0 yields NaN.
                _rowValues(6) = ListSamples.FormatNumberValue(100 * Math.Sqrt(Stresses(3) / Stresses(3)), Names(2))
                _rowValues(3) = ListSamples.FormatNumberValue(100 * Stresses(3) / Stresses(3), Names(2))
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Cursor, "", 0)
            ' This runs once, after the total row, as the final step, and takes the same Cursor
            ' that every title, header and row write above used.
            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region

    End Class
End Namespace
