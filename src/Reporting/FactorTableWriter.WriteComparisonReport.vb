' Writes a two-group comparison table of event counts into the report at _outputHandle, one block
' per group numbered 1 to _options.Decimals. A four-line column header is written once, before the
' first row of the first block. Each block then lists the rows of _rows whose Revision matches the
' block number, followed by a subtotal line. When there is more than one block, a grand-total line
' is added and a keep-together layout is applied at the end. The shared _rowValues buffer carries
' each row's cells into AutoReportModule.AppendValues, and the per-row and grand-total output both
' use it.
Namespace Reporting
    Partial Friend NotInheritable Class FactorTableWriter
        ''' <summary>
        ''' Cell buffer for one output row: slot 1 holds the label, slots 2/8/9 the first group's
        ''' events, non-events and total, slots 10/11/12 the second group's, slots 3/4 proportions,
        ''' and slots 5 to 7 restraint values. It is rebuilt for each scanned row and reused
        ''' afterwards for the grand-total line.
        ''' </summary>
        Private _rowValues As Object()

        ''' <summary>
        ''' Makes one pass per block, and in each pass scans every row, so the work grows as blocks
        ''' times rows. Running sums are kept per block and for the whole table.
        ''' </summary>
        Private Sub WriteComparisonReport()
            ' Resetting this flag here lets the header appear exactly once per call, before the
            ' first row of the first block, even though the check sits inside both loops.
            _headerWritten = 0
            Dim grandTotal1, grandTotal2 As Double
            Dim grandEvents1 As Double = 0
            Dim grandNonEvents1 As Double = 0
            Dim grandEvents2 As Double = 0
            Dim grandNonEvents2 As Double = 0
            grandTotal1 = 0
            grandTotal2 = 0
            Dim groupIndex As Integer
            Dim odds1, odds2, oddsRatio As Double
            Dim oddsRatioText As String
            Dim rate1 As Double
            Dim rateText1 As String
            Dim rate2 As Double
            Dim rateText2 As String
            Dim rateDifference As Double
            Dim rateDifferenceText As String
            Dim rateRatio As Double
            Dim rateRatioText, subtotalLabel, groupLabel As String
            Dim total1, total2 As Double
            Dim factorLabel As String
            Dim events1, nonEvents1, events2, nonEvents2 As Double
            Dim rowIndex As Integer
            Dim titleLine4, titleLine3, titleLine2, titleLine1 As String

            For groupIndex = 1 To _options.Decimals
                ' Reset per block so each block's heading cell is written at most once, on that
                ' block's first matching row.
                _groupLabelWritten = 0
                events1 = 0
                nonEvents1 = 0
                events2 = 0
                nonEvents2 = 0
                total1 = 0
                total2 = 0
                factorLabel = ""
                groupLabel = ""
                subtotalLabel = ""
                ' A single block gets a different subtotal caption from a multi-block table.
                If _options.Decimals <= 1 Then
                    subtotalLabel = StringTable.ReadString(525888)
                Else
                    subtotalLabel = StringTable.ReadString(1227910)
                End If
                For rowIndex = 1 To _options.Mode
                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(626544), 0, _outputHandle)
                        ' With a positive Sections value, the factor column is named from that
                        ' entry of Factors; otherwise a fixed caption is used.
                        If _options.Sections > 0 Then
                            factorLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
                        Else
                            factorLabel = StringTable.ReadString(525881)
                        End If
                        If _options.Decimals <= 1 Then
                            groupLabel = ""
                        Else
                            groupLabel = StringTable.ReadString(424612) & ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0) & StringTable.ReadString(279562)
                        End If
                        titleLine4 = ""
                        titleLine3 = ""
                        titleLine2 = ""
                        titleLine1 = ""
                        Select Case _options.Sequence
                            Case 1
                                titleLine2 = StringTable.ReadString(1198656)
                                titleLine3 = StringTable.ReadString(850397)
                                titleLine4 = StringTable.ReadString(290955)
                                If _options.Bays = 2 Then
                                    titleLine1 = StringTable.ReadString(1227939)
                                End If
                            Case 2
                                titleLine2 = StringTable.ReadString(911510)
                                titleLine3 = StringTable.ReadString(850397)
                                titleLine4 = StringTable.ReadString(1227948)
                            Case 3
                                titleLine2 = StringTable.ReadString(911510)
                                titleLine3 = StringTable.ReadString(834020)
                                titleLine4 = StringTable.ReadString(830499)
                        End Select
                        ' Four header rows follow. Each passes text and zero pairs for the
                        ' columns, then the title line and the output handle.
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(1227953), 0, "", 0, "", 0, StringTable.ReadString(1227998), 0, "", 0, "", 0, "", 0, "", 0, titleLine1, 0, _outputHandle)
                        AutoReportModule.InvokeWithArguments("", 0, StringTable.ReadString(1228043), 0, "", 0, "", 0, StringTable.ReadString(1228043), 0, "", 0, "", 0, StringTable.ReadString(1228076), 0, "", 0, titleLine2, 0, _outputHandle)
                        AutoReportModule.InvokeWithArguments(groupLabel, 0, StringTable.ReadString(28406), 0, StringTable.ReadString(20632), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(28406), 0, StringTable.ReadString(20632), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(1228117), 0, "", 0, titleLine3, 0, _outputHandle)
                        AutoReportModule.InvokeWithArguments(factorLabel, 0, StringTable.ReadString(2962), 0, StringTable.ReadString(2942), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(2922), 0, StringTable.ReadString(2885), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(686114), 0, StringTable.ReadString(686119), 0, titleLine4, 0, _outputHandle)
                    End If
                    ' A fresh 21-slot array (indices 0 to 20) for every scanned row, so no cell
                    ' leaks from the previous row.
                    _rowValues = New Object(20) {}
                    With _rows(rowIndex)
                        ' Only rows assigned to the current block contribute. Other rows leave the
                        ' buffer unused for this pass.
                        If groupIndex = .Revision Then
                            ' Plain And evaluates both sides, but the outcome is simply: write the
                            ' heading cell once per block, and only when there are several blocks.
                            If _groupLabelWritten = 0 And _options.Decimals > 1 Then
                                _groupLabelWritten = 1
                                AutoReportModule.WriteCell(StringTable.ReadString(424612) & _options.Aliases(groupIndex) & StringTable.ReadString(279562), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If
                            _rowValues(1) = .Description
                            _rowValues(2) = .Loads.Events1
                            _rowValues(8) = .Loads.NonEvents1
                            _rowValues(9) = .Loads.Total1
                            _rowValues(10) = .Loads.Events2
                            _rowValues(11) = .Loads.NonEvents2
                            _rowValues(12) = .Loads.Total2
                            ' Counts are added to both the block sums and the grand sums before
                            ' the Index check below. A row with Index 1 therefore still counts
                            ' toward the totals.
                            events1 += .Loads.Events1
                            nonEvents1 += .Loads.NonEvents1
                            events2 += .Loads.Events2
                            nonEvents2 += .Loads.NonEvents2
                            total1 += .Loads.Total1
                            total2 += .Loads.Total2
                            grandEvents1 += .Loads.Events1
                            grandNonEvents1 += .Loads.NonEvents1
                            grandEvents2 += .Loads.Events2
                            grandNonEvents2 += .Loads.NonEvents2
                            grandTotal1 += .Loads.Total1
                            grandTotal2 += .Loads.Total2
                            ' Proportions and the restraint for the chosen Sequence are formatted
                            ' only when Order is 0. Otherwise slots 3 to 5 stay empty.
                            If .Order = 0 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(.Loads.Proportion1, _options.Header)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Loads.Proportion2, _options.Header)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(_options.Sequence).Value, _options.MaterialNames(_options.Sequence))
                            End If
                            ' A row with Index 1 has its counts and proportions blanked and its
                            ' label replaced by a fixed string. It is not passed to AppendValues,
                            ' so only other matching rows are appended.
                            If .Index = 1 Then
                                _rowValues(2) = ""
                                _rowValues(8) = ""
                                _rowValues(9) = ""
                                _rowValues(10) = ""
                                _rowValues(11) = ""
                                _rowValues(12) = ""
                                _rowValues(3) = ""
                                _rowValues(4) = ""
                                _rowValues(1) = StringTable.ReadString(181901)
                            Else
                                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _rowValues(10), _options.Rows, _rowValues(11), _options.Rows, _rowValues(12), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _outputHandle, "", 0)
                            End If
                        End If
                    End With
                Next
                ' -1.7E+308 marks a figure as not computed. Each later step checks for it before
                ' using the value.
                rate1 = -1.7E+308
                rate2 = -1.7E+308
                rateText1 = ""
                rateText2 = ""
                odds1 = -1.7E+308
                odds2 = -1.7E+308
                oddsRatio = -1.7E+308
                oddsRatioText = ""
                rateRatio = -1.7E+308
                rateRatioText = ""
                rateDifference = -1.7E+308
                rateDifferenceText = ""
                ' Rate is events over total, e.g. 30 events of 120 gives 0.25. Odds are
                ' rate/(1-rate), so 0.25 gives 0.333. A rate of 1 or more, or below 0, leaves the
                ' odds unset, which avoids dividing by zero.
                If total1 > 0 Then
                    rate1 = events1 / total1
                    rateText1 = ListSamples.FormatNumberValue(rate1, _options.Header)
                    If rate1 < 1 And rate1 >= 0 Then
                        odds1 = rate1 / (1 - rate1)
                    End If
                End If
                ' Same for the second group, e.g. 20 of 100 gives rate 0.2 and odds 0.25.
                If total2 > 0 Then
                    rate2 = events2 / total2
                    rateText2 = ListSamples.FormatNumberValue(rate2, _options.Header)
                    If rate2 < 1 And rate2 >= 0 Then
                        odds2 = rate2 / (1 - rate2)
                    End If
                End If
                ' Requires both odds and a positive second odds as divisor. With the examples,
                ' 0.333/0.25 gives 1.333.
                If odds1 <> -1.7E+308 And odds2 <> -1.7E+308 AndAlso odds2 > 0 Then
                    oddsRatio = odds1 / odds2
                    oddsRatioText = ListSamples.FormatNumberValue(oddsRatio, _options.Notes)
                End If
                ' Difference and ratio need both rates. The examples give 0.25-0.2 = 0.05 and
                ' 0.25/0.2 = 1.25. The ratio is skipped when the second rate is zero.
                If rate1 <> -1.7E+308 And rate2 <> -1.7E+308 Then
                    rateDifference = rate1 - rate2
                    rateDifferenceText = ListSamples.FormatNumberValue(rateDifference, _options.Header)
                    If rate2 <> 0 Then
                        rateRatio = rate1 / rate2
                        rateRatioText = ListSamples.FormatNumberValue(rateRatio, _options.Prefix)
                    End If
                End If
                ' An empty row separates the block's detail rows from its subtotal line, which
                ' carries the six block sums.
                AutoReportModule.AppendRow(_outputHandle)
                AutoReportModule.AppendValues(subtotalLabel, 0, events1, 0, nonEvents1, 0, total1, 0, events2, 0, nonEvents2, 0, total2, 0, _outputHandle, "", 0)
            Next
            ' The grand-total restraint values are read from the last row, _rows(_options.Mode).
            With _rows(_options.Mode)
                ' The grand-total line appears only when there is more than one block. With one
                ' block the subtotal already covers everything.
                If _options.Decimals > 1 Then
                    AutoReportModule.WriteCell(StringTable.ReadString(1228156), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                    _rowValues(2) = grandEvents1
                    _rowValues(8) = grandNonEvents1
                    _rowValues(9) = grandTotal1
                    _rowValues(10) = grandEvents2
                    _rowValues(11) = grandNonEvents2
                    _rowValues(12) = grandTotal2
                    ' All three restraint values are formatted here, each with its own
                    ' MaterialNames entry, unlike the per-row case, which uses only the Sequence
                    ' slot.
                    _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Value, _options.MaterialNames(1))
                    _rowValues(6) = ListSamples.FormatNumberValue(.Restraints(2).Value, _options.MaterialNames(2))
                    _rowValues(7) = ListSamples.FormatNumberValue(.Restraints(3).Value, _options.MaterialNames(3))
                    _rowValues(3) = ""
                    _rowValues(4) = ""
                    _rowValues(1) = StringTable.ReadString(1228179)
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _rowValues(10), _options.Rows, _rowValues(11), _options.Rows, _rowValues(12), _options.Rows, _outputHandle, "", 0)
                End If
            End With
            ' Applied once after all blocks, so the layout covers the whole table just written.
            AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
