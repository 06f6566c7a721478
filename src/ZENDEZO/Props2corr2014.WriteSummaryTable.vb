' Builds one summary table into the shared _header report block for a single phase of _detailItem,
' and writes nothing when that phase's enable flag is zero. Each branch runs the same fixed
' sequence: tab and ruler setup, title, a parameter line, three header rows, one data row, a
' footer, and a keep-together layout call. The branches differ only in which test result on
' _detailItem supplies the statistic, probability and decision, and in which string ids give the
' title and footer. State moves through the class fields _detailItem, _rulers, _header, _rowValues
' and _totalCount, which must be populated before this runs.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

    ''' <summary>
    ''' Adds its output to _header and replaces _rowValues, so calling it twice for the same phase
    ''' appends a second copy of the table.
    ''' </summary>
    Private Sub WriteSummaryTable()

        ' Phase 0 and 1 have their own branches; every other value, negative ones included, takes
        ' the Case Else branch.
        Select Case _detailItem.Phase
            Case 0
                ' Any nonzero flag enables the table; zero skips the whole branch and leaves
                ' _header untouched.
                If _detailItem.CalcEnabled <> 0 Then
                    ' The same ten tab stops are used in every branch, so column widths stay
                    ' identical whichever phase is printed.
                    Dim tabs() As Double = {0, 0.5, 2.4, 1, 1, 0.9, 0.9, 0.3, 0.7, 0.7}
                    ' The ruler at _rulers(6) is handed to ApplyTabPreset and then read by
                    ' ApplyRulerJustifications in the next line, so the two calls run as a pair in
                    ' this order.
                    AutoReportModule.ApplyTabPreset(3, tabs, _rulers(6))
                    AutoReportModule.ApplyRulerJustifications(_rulers(6), _header)
                    ' Phase 0 always uses one fixed title, while the other phases choose theirs
                    ' from _totalCount.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304145), 0, _header)
                    ' CStr formats NullValue with the current culture, so a value of 1.5 prints as
                    ' "1.5" or "1,5" depending on the machine's settings; the same value is
                    ' inserted twice between three string pieces.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1304238) & CStr(_detailItem.RatioNonInfTest.NullValue) & StringTable.ReadString(1304263) & CStr(_detailItem.RatioNonInfTest.NullValue), 0, _header, 3)
                    ' The three Invoke calls write the header rows, each with seven text cells
                    ' paired with a 0 argument, and they are identical in every branch.
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
                    ' The last cell of the third header row is built at run time from RunLabel, so
                    ' that heading varies with the item even though the other cells are fixed.
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1303916), 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, _detailItem.RunLabel & StringTable.ReadString(244240), 0, _header)
                    ' ReDim without Preserve discards any earlier contents and gives eight slots,
                    ' 0 through 7; slot 0 is never filled, and slots 1 to 7 map one to one onto
                    ' the seven columns.
                    ReDim _rowValues(7)
                    _rowValues(1) = StringTable.ReadString(1302557)
                    ' Columns 2 and 3 share NumberFormat2, column 4 uses NumberFormatUnit, and the
                    ' statistic and probability each take their own setting from _detailItem, so
                    ' each column's formatting can be changed on its own.
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.MomentRatio.Value, _detailItem.NumberFormatUnit)
                    ' In this branch the statistic, probability and decision all come from
                    ' RatioChiSquare, even though the parameter line above shows
                    ' RatioNonInfTest.NullValue.
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.RatioChiSquare.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.RatioChiSquare.Probability, _detailItem.Tolerance)
                    ' Decision is stored as it is, with no number formatting applied.
                    _rowValues(7) = _detailItem.RatioChiSquare.Decision
                    ' The seven values are passed in slot order, followed by _header, an empty
                    ' string and 0.
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                    ' The footer id here is used only by phase 0; the other two branches share a
                    ' different one.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1304298), 0, _header, 0)
                    ' Runs after every row and the footer have been added, so the layout covers
                    ' the whole table that was just written.
                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
            Case 1
                ' Phase 1 is controlled by its own flag, ExtraCheckEnabled, which is separate from
                ' the phase 0 and Case Else flags.
                If _detailItem.ExtraCheckEnabled <> 0 Then
                    Dim tabs() As Double = {0, 0.5, 2.4, 1, 1, 0.9, 0.9, 0.3, 0.7, 0.7}
                    AutoReportModule.ApplyTabPreset(3, tabs, _rulers(6))
                    AutoReportModule.ApplyRulerJustifications(_rulers(6), _header)
                    ' Only 339, 349, 350 and 351 set a title; any other _totalCount leaves the
                    ' table without a title from this method. 339 and 350 share the same title id.
                    Select Case _totalCount
                        Case 339
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304425), 0, _header)
                        Case 351
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304530), 0, _header)
                        Case 349
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304625), 0, _header)
                        Case 350
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304425), 0, _header)
                    End Select
                    ' Both the parameter line and the result columns of this branch read
                    ' RatioSuperTest, unlike the other two branches.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1304712) & CStr(_detailItem.RatioSuperTest.NullValue) & StringTable.ReadString(1304737) & CStr(_detailItem.RatioSuperTest.NullValue), 0, _header, 3)
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1303916), 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, _detailItem.RunLabel & StringTable.ReadString(244240), 0, _header)
                    ReDim _rowValues(7)
                    _rowValues(1) = StringTable.ReadString(1302557)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.MomentRatio.Value, _detailItem.NumberFormatUnit)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.RatioSuperTest.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.RatioSuperTest.Probability, _detailItem.Tolerance)
                    _rowValues(7) = _detailItem.RatioSuperTest.Decision
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                    ' Phase 1 and Case Else end with the same footer text.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1302708), 0, _header, 0)
                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
            Case Else
                ' FullCheckEnabled controls this branch for every phase value other than 0 and 1.
                If _detailItem.FullCheckEnabled <> 0 Then
                    Dim tabs() As Double = {0, 0.5, 2.4, 1, 1, 0.9, 0.9, 0.3, 0.7, 0.7}
                    AutoReportModule.ApplyTabPreset(3, tabs, _rulers(6))
                    AutoReportModule.ApplyRulerJustifications(_rulers(6), _header)
                    ' This branch uses the same four _totalCount cases as phase 1 but with its own
                    ' title ids; again 339 and 350 map to the same title.
                    Select Case _totalCount
                        Case 339
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304772), 0, _header)
                        Case 351
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304877), 0, _header)
                        Case 349
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304972), 0, _header)
                        Case 350
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1304772), 0, _header)
                    End Select
                    ' The parameter line and the result columns here both come from
                    ' RatioNonInfTest, so they describe the same test.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1305059) & CStr(_detailItem.RatioNonInfTest.NullValue) & StringTable.ReadString(1305084) & CStr(_detailItem.RatioNonInfTest.NullValue), 0, _header, 3)
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1303916), 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, _detailItem.RunLabel & StringTable.ReadString(244240), 0, _header)
                    ReDim _rowValues(7)
                    _rowValues(1) = StringTable.ReadString(1302557)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.MomentRatio.Value, _detailItem.NumberFormatUnit)
                    ' Only these three result cells differ from the phase 0 row; the first four
                    ' cells are built the same way in all three branches.
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.RatioNonInfTest.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.RatioNonInfTest.Probability, _detailItem.Tolerance)
                    _rowValues(7) = _detailItem.RatioNonInfTest.Decision
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1302708), 0, _header, 0)
                    ' The layout arguments are identical in all three branches, so a table looks
                    ' the same on the page whichever phase produced it.
                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
        End Select

    End Sub

End Class
End Namespace
