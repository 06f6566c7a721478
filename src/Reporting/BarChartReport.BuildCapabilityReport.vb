' Builds the capability section of a bar-chart report as a run of tables, all drawn from the
' CapIndex entry of the arrays held by _parameters. A heading line goes to the panel's notes box
' first. Each table then gets the same title and its own subtitle, header rows through Invoke,
' data rows through AppendValues, and is closed by ApplyKeepTogetherLayout. The fields _cellValues
' and _rawValues are scratch arrays shared between tables, and LowerSpecFlag, UpperSpecFlag and
' TargetFlag decide, cell by cell, whether a computed number or a placeholder string is written.
' Table order matters because the _cellValues filled for the limits table are reused by the two
' tables after it.
Namespace Reporting
    Partial Friend NotInheritable Class BarChartReport

        ''' <summary>
        ''' Runs top to bottom with no early exit. Every table is written even when no spec limit is
        ''' set; its data cells then hold placeholder strings from StringTable.
        ''' </summary>
        Private Sub BuildCapabilityReport()
            ' Working values for the combined lower-plus-upper table (totalOut, pctOut,
            ' expectedOut) and the within-limits table (withinCount, pctWithin, expectedWithin,
            ' specRange). Each is assigned only inside a branch that needs both limits set.
            Dim totalOut As Integer
            Dim pctOut As Double
            Dim expectedOut As Double
            Dim withinCount As Integer
            Dim pctWithin As Double
            Dim expectedWithin As Double
            Dim specRange As Double

            ' Writes the title string used by every table below as one line in the panel's notes
            ' box, before any table is built.
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(726807))
            End With
            ChartHelpers.PollForCancel()

            ' Summary table: sample count, sigma and mean for the current CapIndex.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(626544), 0, _headerType)
            ' capcount is passed with precision 0, while sigma and mean use ValuePrecision.
            AutoReportModule.AppendValues(StringTable.ReadString(297986), 0, _parameters.capcount(CapIndex), 0, _headerType, "", 0)
            ' Only the row label differs between the branches; the sigma value is the same array
            ' element. Histogram index 2 or 3 picks one label and any other index picks the other.
            If _histogramIndex = 2 Or _histogramIndex = 3 Then
                AutoReportModule.AppendValues(StringTable.ReadString(947543), 0, _parameters.Sigma(CapIndex), ValuePrecision, _headerType, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(947588), 0, _parameters.Sigma(CapIndex), ValuePrecision, _headerType, "", 0)
            End If
            ' FixedMeanInt equal to 1 picks one mean label; any other value picks the other. The
            ' mean value shown is the same in both cases.
            If _parameters.FixedMeanInt = 1 Then
                AutoReportModule.AppendValues(StringTable.ReadString(947623), 0, _parameters.Mean(CapIndex), ValuePrecision, _headerType, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(947666), 0, _parameters.Mean(CapIndex), ValuePrecision, _headerType, "", 0)
            End If
            ' BlockKind.First marks the opening table. The next six tables pass Middle and the
            ' final one passes Last. Every other argument is the same in all eight calls.
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Limits table: three rows, each pairing a limit or target value with its z value.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(947699), 0, _headerType)
            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(947742), 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(947769), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(823047), 0, _headerType)
            ' ReDim without Preserve gives a fresh seven-slot array (indexes 0 to 6). Slot 0 stays
            ' unused, slots 1 to 3 hold the lower, upper and target values, and slots 4 to 6 hold
            ' the matching z values.
            ReDim _cellValues(6)
            ' A flag of -1 writes the numeric value; any other flag value writes placeholder
            ' string 947796 instead. The upper limit and the target follow the same rule.
            If _parameters.LowerSpecFlag = -1 Then
                _cellValues(1) = _parameters.LowerSpec
            Else
                _cellValues(1) = StringTable.ReadString(947796)
            End If
            If _parameters.UpperSpecFlag = -1 Then
                _cellValues(2) = _parameters.UpperSpec
            Else
                _cellValues(2) = StringTable.ReadString(947796)
            End If
            If _parameters.TargetFlag = -1 Then
                _cellValues(3) = _parameters.Target
            Else
                _cellValues(3) = StringTable.ReadString(947796)
            End If
            ' The z cells depend on whether the z entry exists, not on the spec flag. When the
            ' entry is Nothing they get a different placeholder (947823); otherwise the value is
            ' formatted with format string 917582.
            If _parameters.zlower(CapIndex) IsNot Nothing Then
                _cellValues(4) = ListSamples.FormatNumberValue(_parameters.zlower(CapIndex), StringTable.ReadString(917582))
            Else
                _cellValues(4) = StringTable.ReadString(947823)
            End If
            If _parameters.zupper(CapIndex) IsNot Nothing Then
                _cellValues(5) = ListSamples.FormatNumberValue(_parameters.zupper(CapIndex), StringTable.ReadString(917582))
            Else
                _cellValues(5) = StringTable.ReadString(947823)
            End If
            If _parameters.ztarget(CapIndex) IsNot Nothing Then
                _cellValues(6) = ListSamples.FormatNumberValue(_parameters.ztarget(CapIndex), StringTable.ReadString(917582))
            Else
                _cellValues(6) = StringTable.ReadString(947823)
            End If
            ' Each row is label, then limit or target, then its z value, in the order lower,
            ' upper, target.
            AutoReportModule.AppendValues(StringTable.ReadString(9191), 0, _cellValues(1), ValuePrecision, _cellValues(4), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(9084), 0, _cellValues(2), ValuePrecision, _cellValues(5), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(947830), 0, _cellValues(3), ValuePrecision, _cellValues(6), ValuePrecision, _headerType, "", 0)
            ' Centres the third column of this table; no other table in this method sets a column
            ' justification.
            AutoReportModule.SetColumnJustificationAt(3, MatrixPrintHelpers.Defaults.Center, _headerType)
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Lower-limit table. _cellValues(1) and (2) still hold the limits from the previous
            ' table. Where a limit is not set, its cell is switched from placeholder 947796 to
            ' 947823, so the limit column matches the other empty cells of this table and the next
            ' one.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            If _parameters.LowerSpecFlag <> -1 Then
                _cellValues(1) = StringTable.ReadString(947823)
            End If
            If _parameters.UpperSpecFlag <> -1 Then
                _cellValues(2) = StringTable.ReadString(947823)
            End If
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(947855), 0, _headerType)
            ' Three Invoke calls build a seven-column heading; empty strings leave cells of the
            ' upper header rows blank.
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(947922), 0, "", 0, _headerType)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(947991), 0, StringTable.ReadString(947996), 0, "", 0, "", 0, StringTable.ReadString(948053), 0, "", 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(947769), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(948092), 0, StringTable.ReadString(948105), 0, StringTable.ReadString(948118), 0, StringTable.ReadString(948105), 0, StringTable.ReadString(948118), 0, _headerType)
            ' Slots 1 to 5 are filled and slot 0 stays empty; the row takes its limit column from
            ' _cellValues(1) instead.
            ReDim _rawValues(6)
            If _parameters.LowerSpecFlag = -1 Then
                ' The observed count is written as the _mergeIndexes value, separator string
                ' 244237, then capcount. For example, 3 and 120 give "3", the separator, then
                ' "120".
                _rawValues(1) = _mergeIndexes(CapIndex).ToString() & StringTable.ReadString(244237) & _parameters.capcount(CapIndex).ToString()
                ' The observed share from PrcntLs is shown twice: as a percent with suffix 29421,
                ' and multiplied by 10000 as a per-million figure, so 0.25 becomes 2500.
                _rawValues(2) = ListSamples.FormatNumberValue(_parameters.PrcntLs(CapIndex), StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(3) = ListSamples.FormatNumberValue(_parameters.PrcntLs(CapIndex) * 10000, StringTable.ReadString(933700))
                ' The expected share is NormalCdf of zlower, a fraction. It is scaled by 100 for
                ' the percent column and by 1,000,000 for the per-million column, so a result of
                ' 0.00135 shows as 0.135 and 1350.
                _rawValues(4) = ListSamples.FormatNumberValue(100 * DistributionFunctions.NormalCdf(_parameters.zlower(CapIndex)), StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(5) = ListSamples.FormatNumberValue(1000000 * DistributionFunctions.NormalCdf(_parameters.zlower(CapIndex)), StringTable.ReadString(933700))
            Else
                _rawValues(1) = StringTable.ReadString(947823)
                _rawValues(2) = StringTable.ReadString(947823)
                _rawValues(3) = StringTable.ReadString(947823)
                _rawValues(4) = StringTable.ReadString(947823)
                _rawValues(5) = StringTable.ReadString(947823)
            End If
            ' Row layout: label, limit from _cellValues(1), then slots 1 to 5 as observed count,
            ' observed percent, observed per million, expected percent, expected per million.
            AutoReportModule.AppendValues(StringTable.ReadString(948135), 0, _cellValues(1), ValuePrecision, _rawValues(1), ValuePrecision, _rawValues(2), ValuePrecision, _rawValues(3), ValuePrecision, _rawValues(4), ValuePrecision, _rawValues(5), ValuePrecision, _headerType, "", 0)
            ' The upper-limit table repeats this call with the same arguments. The combined table
            ' passes 4 columns, and the within-limits table passes a factor of 1.1.
            AutoReportModule.ScaleColumnSpacing(5, 2, _headerType)
            ' LinesOnReportAdjustment is set to 15 only here and is not set back anywhere in this
            ' method, so the later tables are built with it still at 15.
            _headerType.AutoReport.LinesOnReportAdjustment = 15
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Upper-limit table, built like the lower one but from zupper, PrcntUs and
            ' _mergeCounts, with _cellValues(2) as its limit column.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(948168), 0, _headerType)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(947922), 0, "", 0, _headerType)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(948235), 0, StringTable.ReadString(947996), 0, "", 0, "", 0, StringTable.ReadString(948053), 0, "", 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(947769), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(948240), 0, StringTable.ReadString(948253), 0, StringTable.ReadString(948266), 0, StringTable.ReadString(948253), 0, StringTable.ReadString(948266), 0, _headerType)
            ReDim _rawValues(6)
            If _parameters.UpperSpecFlag = -1 Then
                _rawValues(1) = _mergeCounts(CapIndex).ToString() & StringTable.ReadString(244237) & _parameters.capcount(CapIndex).ToString()
                _rawValues(2) = ListSamples.FormatNumberValue(_parameters.PrcntUs(CapIndex), StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(3) = ListSamples.FormatNumberValue(_parameters.PrcntUs(CapIndex) * 10000, StringTable.ReadString(933700))
                ' The upper tail uses 1 minus NormalCdf(zupper). A CDF of 0.99865 leaves 0.00135,
                ' shown as 0.135 percent and 1350 per million.
                _rawValues(4) = ListSamples.FormatNumberValue(100 * (1 - DistributionFunctions.NormalCdf(_parameters.zupper(CapIndex))), StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(5) = ListSamples.FormatNumberValue(1000000 * (1 - DistributionFunctions.NormalCdf(_parameters.zupper(CapIndex))), StringTable.ReadString(933700))
            Else
                _rawValues(1) = StringTable.ReadString(947823)
                _rawValues(2) = StringTable.ReadString(947823)
                _rawValues(3) = StringTable.ReadString(947823)
                _rawValues(4) = StringTable.ReadString(947823)
                _rawValues(5) = StringTable.ReadString(947823)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(948283), 0, _cellValues(2), ValuePrecision, _rawValues(1), ValuePrecision, _rawValues(2), ValuePrecision, _rawValues(3), ValuePrecision, _rawValues(4), ValuePrecision, _rawValues(5), ValuePrecision, _headerType, "", 0)
            AutoReportModule.ScaleColumnSpacing(5, 2, _headerType)
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Combined table for both tails. It has no limit column, so its heading has six
            ' columns and its row starts directly with the count.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(948316), 0, _headerType)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(947922), 0, "", 0, _headerType)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(947996), 0, "", 0, "", 0, StringTable.ReadString(948053), 0, "", 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(947769), 0, StringTable.ReadString(948399), 0, StringTable.ReadString(948418), 0, StringTable.ReadString(948437), 0, StringTable.ReadString(948418), 0, StringTable.ReadString(948437), 0, _headerType)
            ReDim _rawValues(6)
            ' And evaluates both flags. The figures are computed only when both limits are set;
            ' otherwise all five cells get placeholder 947823.
            If _parameters.LowerSpecFlag = -1 And _parameters.UpperSpecFlag = -1 Then
                ' Counts and observed percents are the sums of the two tail tables. For example, 2
                ' above and 3 below out of 120 give 5 shown with 120.
                totalOut = _mergeCounts(CapIndex) + _mergeIndexes(CapIndex)
                pctOut = _parameters.PrcntLs(CapIndex) + _parameters.PrcntUs(CapIndex)
                ' expectedOut is already a percent, so its per-million cell multiplies by 10000
                ' rather than 1,000,000. For example, 0.135 plus 0.135 gives 0.27 percent and 2700
                ' per million.
                expectedOut = 100 * DistributionFunctions.NormalCdf(_parameters.zlower(CapIndex)) + 100 * (1 - DistributionFunctions.NormalCdf(_parameters.zupper(CapIndex)))
                _rawValues(1) = totalOut.ToString() & StringTable.ReadString(244237) & _parameters.capcount(CapIndex).ToString()
                _rawValues(2) = ListSamples.FormatNumberValue(pctOut, StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(3) = ListSamples.FormatNumberValue(pctOut * 10000, StringTable.ReadString(933700))
                _rawValues(4) = ListSamples.FormatNumberValue(expectedOut, StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(5) = ListSamples.FormatNumberValue(10000 * expectedOut, StringTable.ReadString(933700))
            Else
                _rawValues(1) = StringTable.ReadString(947823)
                _rawValues(2) = StringTable.ReadString(947823)
                _rawValues(3) = StringTable.ReadString(947823)
                _rawValues(4) = StringTable.ReadString(947823)
                _rawValues(5) = StringTable.ReadString(947823)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(948460), 0, _rawValues(1), ValuePrecision, _rawValues(2), ValuePrecision, _rawValues(3), ValuePrecision, _rawValues(4), ValuePrecision, _rawValues(5), ValuePrecision, _headerType, "", 0)
            AutoReportModule.ScaleColumnSpacing(4, 2, _headerType)
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Within-limits table, the only one that fills slot 0, with the width of the spec
            ' range.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(948499), 0, _headerType)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(947922), 0, "", 0, _headerType)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(327366), 0, StringTable.ReadString(947996), 0, "", 0, "", 0, StringTable.ReadString(948053), 0, "", 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(947769), 0, StringTable.ReadString(948572), 0, StringTable.ReadString(948591), 0, StringTable.ReadString(948614), 0, StringTable.ReadString(948637), 0, StringTable.ReadString(948614), 0, StringTable.ReadString(948637), 0, _headerType)
            ReDim _rawValues(6)
            If _parameters.LowerSpecFlag = -1 And _parameters.UpperSpecFlag = -1 Then
                ' specRange is UpperSpec minus LowerSpec, so 10.5 and 9.5 give 1.0. It is stored
                ' as a number in slot 0, while the other slots hold formatted strings.
                specRange = _parameters.UpperSpec - _parameters.LowerSpec
                ' The within count is the total minus both tail counts: 120 minus 2 minus 3 gives
                ' 115. CInt converts the result to Integer.
                withinCount = CInt(_parameters.capcount(CapIndex) - _mergeCounts(CapIndex) - _mergeIndexes(CapIndex))
                ' The observed percent follows the same subtraction: 100 minus 0.25 minus 1.5 is
                ' 98.25, or 982500 per million.
                pctWithin = 100 - _parameters.PrcntLs(CapIndex) - _parameters.PrcntUs(CapIndex)
                ' The expected percent is 100 minus both expected tail percents. For example, 100
                ' - 0.135 - 0.135 = 99.73, shown per million as 997300.
                expectedWithin = 100 - 100 * DistributionFunctions.NormalCdf(_parameters.zlower(CapIndex)) - 100 * (1 - DistributionFunctions.NormalCdf(_parameters.zupper(CapIndex)))
                _rawValues(0) = specRange
                _rawValues(1) = withinCount.ToString() & StringTable.ReadString(244237) & _parameters.capcount(CapIndex).ToString()
                _rawValues(2) = ListSamples.FormatNumberValue(pctWithin, StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(3) = ListSamples.FormatNumberValue(pctWithin * 10000, StringTable.ReadString(933700))
                _rawValues(4) = ListSamples.FormatNumberValue(expectedWithin, StringTable.ReadString(935199)) & StringTable.ReadString(29421)
                _rawValues(5) = ListSamples.FormatNumberValue(10000 * expectedWithin, StringTable.ReadString(933700))
            Else
                _rawValues(0) = StringTable.ReadString(947823)
                _rawValues(1) = StringTable.ReadString(947823)
                _rawValues(2) = StringTable.ReadString(947823)
                _rawValues(3) = StringTable.ReadString(947823)
                _rawValues(4) = StringTable.ReadString(947823)
                _rawValues(5) = StringTable.ReadString(947823)
            End If
            ' Row layout: label, spec range, count, observed percent, observed per million,
            ' expected percent, expected per million.
            AutoReportModule.AppendValues(StringTable.ReadString(948664), 0, _rawValues(0), ValuePrecision, _rawValues(1), ValuePrecision, _rawValues(2), ValuePrecision, _rawValues(3), ValuePrecision, _rawValues(4), ValuePrecision, _rawValues(5), ValuePrecision, _headerType, "", 0)
            AutoReportModule.ScaleColumnSpacing(5, 1.1, _headerType)
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Capability-index table. Its extra line appends 100 times (1 - Threshold) to label
            ' 948744, so a Threshold of 0.05 gives 95 followed by the percent suffix.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(948693), 0, _headerType)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(948744) & ListSamples.FormatNumberValue(100 * (1 - Threshold), StringTable.ReadString(933700)) & StringTable.ReadString(29421), 0, _headerType, 3)
            AutoReportModule.Invoke(StringTable.ReadString(906123), 0, "", 0, StringTable.ReadString(948781), 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(850397), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(9191), 0, StringTable.ReadString(9084), 0, _headerType)
            ' Eleven slots (0 to 10), with slot 0 unused. Slots 1, 2, 3, 5, 6 and 9 need both
            ' limits; slots 4 and 10 need at least one; slot 7 needs the lower limit and slot 8
            ' the upper.
            ReDim _rawValues(10)
            If _parameters.LowerSpecFlag = -1 And _parameters.UpperSpecFlag = -1 Then
                _rawValues(1) = ListSamples.FormatNumberValue(_parameters.CP(CapIndex), StringTable.ReadString(917582))
                _rawValues(2) = ListSamples.FormatNumberValue(_parameters.cpLower(CapIndex), StringTable.ReadString(917582))
                _rawValues(3) = ListSamples.FormatNumberValue(_parameters.cpUpper(CapIndex), StringTable.ReadString(917582))
                _rawValues(5) = ListSamples.FormatNumberValue(_parameters.cpkLower(CapIndex), StringTable.ReadString(917582))
                _rawValues(6) = ListSamples.FormatNumberValue(_parameters.cpkUpper(CapIndex), StringTable.ReadString(917582))
                ' Slots 9 and 10 also need TargetFlag of -1. With limits set but no target, they
                ' get string 948836, a different placeholder from 947823.
                If _parameters.TargetFlag = -1 Then
                    _rawValues(9) = ListSamples.FormatNumberValue(_snapshotA, StringTable.ReadString(917582))
                Else
                    _rawValues(9) = StringTable.ReadString(948836)
                End If
            Else
                _rawValues(1) = StringTable.ReadString(947823)
                _rawValues(2) = StringTable.ReadString(947823)
                _rawValues(3) = StringTable.ReadString(947823)
                _rawValues(5) = StringTable.ReadString(947823)
                _rawValues(6) = StringTable.ReadString(947823)
                _rawValues(9) = StringTable.ReadString(947823)
            End If
            ' Or lets this branch run when either limit is set, so cpk is shown for one-sided
            ' specs too.
            If _parameters.LowerSpecFlag = -1 Or _parameters.UpperSpecFlag = -1 Then
                _rawValues(4) = ListSamples.FormatNumberValue(_parameters.cpk(CapIndex), StringTable.ReadString(917582))
                If _parameters.TargetFlag = -1 Then
                    _rawValues(10) = ListSamples.FormatNumberValue(_snapshotB, StringTable.ReadString(917582))
                Else
                    _rawValues(10) = StringTable.ReadString(948836)
                End If
            Else
                _rawValues(4) = StringTable.ReadString(947823)
                _rawValues(10) = StringTable.ReadString(947823)
            End If
            ' cpk1 depends only on the lower limit and cpk2 only on the upper, each independent of
            ' the other flag.
            If _parameters.LowerSpecFlag = -1 Then
                _rawValues(7) = ListSamples.FormatNumberValue(_parameters.cpk1(CapIndex), StringTable.ReadString(917582))
            Else
                _rawValues(7) = StringTable.ReadString(947823)
            End If
            If _parameters.UpperSpecFlag = -1 Then
                _rawValues(8) = ListSamples.FormatNumberValue(_parameters.cpk2(CapIndex), StringTable.ReadString(917582))
            Else
                _rawValues(8) = StringTable.ReadString(947823)
            End If
            ' Rows: slots 1 to 3 together, slots 4 to 6 together, then slots 7, 8, 9 and 10 each
            ' on a row of its own.
            AutoReportModule.AppendValues(StringTable.ReadString(948899), 0, _rawValues(1), ValuePrecision, _rawValues(2), ValuePrecision, _rawValues(3), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(948928), 0, _rawValues(4), ValuePrecision, _rawValues(5), ValuePrecision, _rawValues(6), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(948959), 0, _rawValues(7), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(948966), 0, _rawValues(8), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(948973), 0, _rawValues(9), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(948980), 0, _rawValues(10), ValuePrecision, _headerType, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

            ' Final table: four rows, each repeating the mean followed by a pair of lower and
            ' upper bounds.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(726807), 0, _headerType)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(948989), 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(949030), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(9191), 0, StringTable.ReadString(9084), 0, _headerType)
            ' No flag is checked here. Slots 1 to 9 are filled directly from _parameters and the
            ' snapshot fields, whatever spec limits are set.
            ReDim _rawValues(9)
            _rawValues(1) = _parameters.Mean(CapIndex)
            _rawValues(2) = _parameters.cl3Lower(CapIndex)
            _rawValues(3) = _parameters.cl3upper(CapIndex)
            _rawValues(4) = _parameters.cl4lower(CapIndex)
            _rawValues(5) = _parameters.cl4upper(CapIndex)
            _rawValues(6) = _snapshotC
            _rawValues(7) = _snapshotD
            _rawValues(8) = _snapshotE
            _rawValues(9) = _snapshotF
            ' Bound pairs by row: cl3Lower and cl3upper, cl4lower and cl4upper, _snapshotC and
            ' _snapshotD, then _snapshotE and _snapshotF.
            AutoReportModule.AppendValues(StringTable.ReadString(328172), 0, _rawValues(1), ValuePrecision, _rawValues(2), ValuePrecision, _rawValues(3), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(905492), 0, _rawValues(1), ValuePrecision, _rawValues(4), ValuePrecision, _rawValues(5), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(949051), 0, _rawValues(1), ValuePrecision, _rawValues(6), ValuePrecision, _rawValues(7), ValuePrecision, _headerType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(949080), 0, _rawValues(1), ValuePrecision, _rawValues(8), ValuePrecision, _rawValues(9), ValuePrecision, _headerType, "", 0)
            ' BlockKind.Last closes the run of tables opened with BlockKind.First.
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

    End Class
End Namespace
