' Writes a confidence-limit design report to _writer: one heading block, two summary lines taken
' from _rows(Mode), then one panel per page from 1 to _options.Decimals. For each page the rows
' whose Revision matches are gathered into GrpArr, and their positive Pressures values are summed
' for display on the row whose Index is 1. Each printed row formats Restraints(1) as value, SE and
' limits, and adds a z statistic and two-sided normal p-value when SE is positive. _rowValues is
' the shared buffer for each printed line and is cleared between rows. A single keep-together
' layout call closes the whole block.
Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator
        Private Sub WriteDesignReport(ByRef VBrief As Integer)
            ' Resetting _headerState makes the heading block below run once per call, on the first
            ' row of the first page; _rowValues gets slots 0 to 20, and slots 1 to 19 are the ones
            ' read.
            _headerState = 0
            _rowValues = New Object(20) {}

            ' Local, so each call starts at 0 and writes the summary lines again.
            Dim RowDone As Integer = 0
            Dim tB0, tB1, tB3, tB4, tB5, xB1, xB2, xB3, xB4, xB5, Fmt, Fmtp, FmtT, FmtX, FmtPr, Factype As String
            Dim tStat, PVal, tStat2, PVal2 As Double
            ' _pageNumber is a class field used as the loop counter, so it ends at Decimals + 1;
            ' with Decimals 0 or less no heading, summary or row is written and only the final
            ' layout call runs.
            For _pageNumber = 1 To _options.Decimals
                ' Reset per page so each page's caption cell is written before that page's first
                ' printed row.
                PanelIndex = 0

                Dim Grp2Mean1 As Double = 0
                Dim Grp2Mean2 As Double = 0
                Dim Grp2Prop1 As Double = 0
                Dim Grp1 As Integer = _options.Delay + _pageNumber

                'create array of levels to output based on factor 1 selection
                'this keeps track of factor 2 output order
                Dim GrpArr(_options.Mode) As Integer
                ' Slot 1 always holds row Delay + page, which prints only if its own Revision also
                ' equals the page. Later slots get the matching rows 1 to Delay in ascending
                ' order, so GrpArr needs Mode to be at least one more than the number of matches.
                GrpArr(1) = _options.Delay + _pageNumber
                Dim GNumber As Integer = 1
                Dim tLmax As Integer = _options.Delay + 1
                If _options.Decimals > 1 Then
                    tLmax = tLmax + _options.Decimals
                End If

                ' Example: Delay 3, page 2, rows 1 and 3 with Revision 2 give GrpArr = {5, 1, 3}
                ' and GNumber 3, so row 5 prints first, then rows 1 and 3.
                For Grp2 As Integer = 1 To _options.Delay
                    If _pageNumber = _rows(Grp2).Revision Then
                        GNumber = GNumber + 1
                        GrpArr(GNumber) = Grp2

                        ' Only positive Pressures values enter the totals, so zero or negative
                        ' entries are skipped; the totals are shown later on the row with Index 1.
                        If _rows(Grp2).Pressures(1) > 0.0 Then
                            Grp2Mean1 = Grp2Mean1 + _rows(Grp2).Pressures(1)
                        End If
                        If _rows(Grp2).Pressures(2) > 0.0 Then
                            Grp2Mean2 = Grp2Mean2 + _rows(Grp2).Pressures(2)
                        End If

                    End If
                Next Grp2

                For I As Integer = 1 To GNumber
                    Dim J As Integer = GrpArr(I)

                    If _headerState = 0 Then
                        _headerState = 1
                        ' The axis titles are stored on the class, then the report title and three
                        ' settings lines are written.
                        _xAxisTitle = StringTable.ReadString(207229)
                        _yAxisTitle = StringTable.ReadString(834020)
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1225402), 0, _writer)
                        tB3 = ""
                        ' A Multiplier other than 0 or 1 leaves this line's value empty. The
                        ' same holds for Dimension and Group below.
                        Select Case _options.Multiplier
                            Case 0
                                tB3 = StringTable.ReadString(837569)
                            Case 1
                                tB3 = StringTable.ReadString(837536)
                        End Select
                        ' Each settings line passes a label string and a value string, with a 0
                        ' after each, the writer and a final code of 1 or 3.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(822132), 0, tB3, 0, _writer, 1)

                        Select Case _options.Dimension
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224900), 0, _writer, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224933), 0, _writer, 3)
                        End Select

                        Factype = ""
                        Select Case _options.Group
                            Case 0
                                Factype = StringTable.ReadString(1225451)
                            Case 1
                                Factype = StringTable.ReadString(1225460)
                        End Select
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(820188), 0, Factype, 0, _writer, 1)

                        ' Brief mode uses a fixed label; otherwise the display name of
                        ' Factors(Sections) is used when Sections is positive, and a fixed label
                        ' when it is not.
                        If VBrief = 1 Then
                            _factorLabel = StringTable.ReadString(583595)
                        ElseIf _options.Sections > 0 Then
                            _factorLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
                        Else
                            _factorLabel = StringTable.ReadString(525881)
                        End If

                        ' With one page or fewer the caption is empty; with more, it wraps the
                        ' display name of Factors(Periods) between two fixed strings.
                        If _options.Decimals <= 1 Then
                            _captionText = ""
                        Else
                            _captionText = StringTable.ReadString(424612) & ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0) & StringTable.ReadString(279562)
                        End If

                        tB0 = StringTable.ReadString(50523)
                        xB2 = StringTable.ReadString(834020)
                        Fmt = StringTable.ReadString(207229)
                        tB1 = StringTable.ReadString(294830)
                        Fmtp = StringTable.ReadString(130270)
                        FmtT = StringTable.ReadString(85551)
                        FmtX = StringTable.ReadString(85614)
                        ' FmtPr embeds _options.ProjectName between two fixed strings.
                        FmtPr = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1225477)
                        tB4 = StringTable.ReadString(1219047)
                        tB5 = StringTable.ReadString(582292)
                        xB1 = StringTable.ReadString(1225500)
                        xB3 = StringTable.ReadString(1225547)
                        xB4 = StringTable.ReadString(294819)
                        xB5 = StringTable.ReadString(828110)

                        ' Two heading lines: each call takes nine text values, each followed by a
                        ' 0, then the writer; _captionText leads the first line and _factorLabel
                        ' the second.
                        AutoReportModule.InvokeWithArguments(_captionText, 0, Fmt, 0, Fmtp, 0, FmtPr, 0, tB0, 0, xB3, 0, tB0, 0, xB1, 0, tB0, 0, _writer)
                        AutoReportModule.InvokeWithArguments(_factorLabel, 0, xB2, 0, tB1, 0, FmtT, 0, FmtX, 0, xB4, 0, xB5, 0, tB4, 0, tB5, 0, _writer)
                    End If

                    ' The two summary rows come from the last row, _rows(Mode). They are
                    ' written once per call, before the first group's rows.
                    If RowDone = 0 Then
                        RowDone = 1
                        With _rows(_options.Mode)
                            ' A heading cell precedes the summary: brief mode writes one only when
                            ' there are several pages, while full mode writes one string for a
                            ' single page and another for several; brief mode with one page writes
                            ' none.
                            If VBrief = 1 And _options.Decimals > 1 Then
                                AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _writer, 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If
                            If VBrief = 0 Then
                                If _options.Decimals = 1 Then
                                    AutoReportModule.WriteCell(StringTable.ReadString(622431), 0, _writer, 1, True, True, "", StringTable.ReadString(50523), 0)
                                Else
                                    AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _writer, 1, True, True, "", StringTable.ReadString(50523), 0)
                                End If
                            End If

                            ' The first summary line formats Restraints(1) of the last row; slot 9
                            ' is always 100 and slot 10 is never filled, so that column passes an
                            ' empty value.
                            _rowValues(2) = ListSamples.FormatNumberValue(.Restraints(1).Value, _options.ValueFormat)
                            _rowValues(3) = ListSamples.FormatNumberValue(.Restraints(1).SE, _options.SEFormat)
                            _rowValues(4) = ListSamples.FormatNumberValue(.Restraints(1).Lower, _options.ValueFormat)
                            _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Upper, _options.ValueFormat)
                            _rowValues(1) = StringTable.ReadString(1219047)

                            ' -1.7E+308 marks a missing value: tStat and PVal keep it, and slots 6
                            ' and 7 stay empty, when SE is zero or negative or Value is itself
                            ' missing.
                            tStat = -1.7E+308
                            PVal = -1.7E+308

                            If .Restraints(1).SE > 0.0 AndAlso .Restraints(1).Value <> -1.7E+308 Then
                                tStat = .Restraints(1).Value / .Restraints(1).SE
                                ' Two-sided normal p-value: Value 3 and SE 1.5 give z = 2 and p =
                                ' 2 × NormalCdf(-2), about 0.0455.
                                PVal = 2.0 * DistributionFunctions.NormalCdf(-Math.Abs(tStat))
                                _rowValues(6) = ListSamples.FormatNumberValue(tStat, _options.StatFormat)
                                _rowValues(7) = ListSamples.FormatNumberValue(PVal, _options.ProbFormat)
                            End If

                            _rowValues(9) = ListSamples.FormatNumberValue(100, _options.CountFormat)
                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Decimals, _rowValues(3), _options.Decimals, _rowValues(4), _options.Decimals, _rowValues(5), _options.Decimals, _rowValues(6), _options.Decimals, _rowValues(7), _options.Decimals, _rowValues(9), 0, _rowValues(10), 0, _writer, "", 0)

                            ' The second summary line reads Members(1).Elements(1) of the same
                            ' last row, with Phase in the value column.
                            _rowValues(11) = StringTable.ReadString(582292)
                            With .Members(1).Elements(1)
                                _rowValues(12) = ListSamples.FormatNumberValue(.Phase, _options.ValueFormat)
                                _rowValues(13) = ListSamples.FormatNumberValue(.Frequency, _options.SEFormat)
                                _rowValues(14) = ListSamples.FormatNumberValue(.Efficiency, _options.ValueFormat)
                                _rowValues(15) = ListSamples.FormatNumberValue(.Loss, _options.ValueFormat)
                                _rowValues(16) = ListSamples.FormatNumberValue(.Clearance, _options.StatFormat)
                                _rowValues(17) = ListSamples.FormatNumberValue(.Margin, _options.ProbFormat)
                            End With
                            ' Slots 10 and 9 are passed in swapped order here, so the 100 lands in
                            ' the last column of this line.
                            AutoReportModule.AppendValues(_rowValues(11), 0, _rowValues(12), _options.Decimals, _rowValues(13), _options.Decimals, _rowValues(14), _options.Decimals, _rowValues(15), _options.Decimals, _rowValues(16), _options.Decimals, _rowValues(17), _options.Decimals, _rowValues(10), 0, _rowValues(9), 0, _writer, "", 0)

                            If _options.Decimals = 1 AndAlso VBrief = 0 Then
                                ' A closing cell follows the summary only for a single page in
                                ' full mode.
                                AutoReportModule.WriteCell(StringTable.ReadString(1225594), 0, _writer, 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If
                        End With
                    End If

                    ' ReDim without Preserve clears every slot, so nothing from the previous line,
                    ' such as a z statistic when this row's SE is zero or the second-line values
                    ' of an Index 1 row, carries into this row.
                    ReDim _rowValues(20)

                    With _rows(J)
                        ' Rows whose Revision differs from the page print nothing; only the row in
                        ' GrpArr(1) can reach this test unmatched.
                        If _pageNumber = .Revision Then
                            If PanelIndex = 0 And _options.Decimals > 1 Then
                                PanelIndex = 1
                                ' Written once per page, before its first printed row, and only
                                ' when there is more than one page; it wraps
                                ' _options.Aliases(page) between two fixed strings.
                                AutoReportModule.WriteCell(StringTable.ReadString(424612) & _options.Aliases(_pageNumber) & StringTable.ReadString(279562), 0, _writer, 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If

                            _rowValues(1) = .Description
                            _rowValues(2) = ListSamples.FormatNumberValue(.Restraints(1).Value, _options.ValueFormat)
                            _rowValues(3) = ListSamples.FormatNumberValue(.Restraints(1).SE, _options.SEFormat)
                            _rowValues(4) = ListSamples.FormatNumberValue(.Restraints(1).Lower, _options.ValueFormat)
                            _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Upper, _options.ValueFormat)
                            ' Slots 8 and 9 hold this row's own Pressures values, overridden below
                            ' when Index is 1.
                            _rowValues(8) = ListSamples.FormatNumberValue(.Pressures(1), _options.CountFormat)
                            _rowValues(9) = ListSamples.FormatNumberValue(.Pressures(2), _options.CountFormat)

                            tStat2 = -1.7E+308
                            PVal2 = -1.7E+308

                            If .Restraints(1).SE > 0.0 AndAlso .Restraints(1).Value <> -1.7E+308 Then
                                tStat2 = .Restraints(1).Value / .Restraints(1).SE
                                PVal2 = 2.0 * DistributionFunctions.NormalCdf(-Math.Abs(tStat2))
                                _rowValues(6) = ListSamples.FormatNumberValue(tStat2, _options.StatFormat)
                                _rowValues(7) = ListSamples.FormatNumberValue(PVal2, _options.ProbFormat)
                            End If

                            ' The row with Index 1 gets replacement labels and a second line: slot
                            ' 12 comes from Restraints(2) while slots 13 to 17 come from
                            ' Members(1).Elements(1).
                            If .Index = 1 Then

                                _rowValues(1) = StringTable.ReadString(1225609)
                                _rowValues(11) = StringTable.ReadString(1225632)
                                _rowValues(12) = ListSamples.FormatNumberValue(.Restraints(2).Value, _options.ValueFormat)
                                With .Members(1).Elements(1)
                                    _rowValues(13) = ListSamples.FormatNumberValue(.Frequency, _options.SEFormat)
                                    _rowValues(14) = ListSamples.FormatNumberValue(.Efficiency, _options.ValueFormat)
                                    _rowValues(15) = ListSamples.FormatNumberValue(.Loss, _options.ValueFormat)
                                    _rowValues(16) = ListSamples.FormatNumberValue(.Clearance, _options.StatFormat)
                                    _rowValues(17) = ListSamples.FormatNumberValue(.Margin, _options.ProbFormat)
                                End With

                                ' Slot 9 is blanked and slot 8 replaced by the page total of
                                ' Pressures(1), while the Pressures(2) total goes to slot 19 on
                                ' the second line. Example: matched rows with Pressures(1) of 4, 0
                                ' and 6 give 10.
                                _rowValues(9) = ""

                                _rowValues(8) = ListSamples.FormatNumberValue(Grp2Mean1, _options.CountFormat)
                                _rowValues(19) = ListSamples.FormatNumberValue(Grp2Mean2, _options.CountFormat)

                                If .Restraints(1).SE > 0.0 AndAlso .Restraints(1).Value <> -1.7E+308 Then
                                    tStat2 = .Restraints(1).Value / .Restraints(1).SE
                                    PVal2 = 2.0 * DistributionFunctions.NormalCdf(-Math.Abs(tStat2))
                                    _rowValues(6) = ListSamples.FormatNumberValue(tStat2, _options.StatFormat)
                                    _rowValues(7) = ListSamples.FormatNumberValue(PVal2, _options.ProbFormat)
                                End If

                            End If

                            ' In brief mode only rows past Delay print this line, which means
                            ' the group row and not the level rows.
                            If VBrief = 0 Or J > _options.Delay Then
                                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Decimals, _rowValues(3), _options.Decimals, _rowValues(4), _options.Decimals, _rowValues(5), _options.Decimals, _rowValues(6), _options.Decimals, _rowValues(7), _options.Decimals, _rowValues(8), _options.Decimals, _rowValues(9), _options.Decimals, _writer, "", 0)
                            End If

                            If .Index = 1 Then
                                ' Slot 18 is never filled, so that column stays empty; in full
                                ' mode AppendRow follows this second line.
                                AutoReportModule.AppendValues(_rowValues(11), 0, _rowValues(12), _options.Decimals, _rowValues(13), _options.Decimals, _rowValues(14), _options.Decimals, _rowValues(15), _options.Decimals, _rowValues(16), _options.Decimals, _rowValues(17), _options.Decimals, _rowValues(18), _options.Decimals, _rowValues(19), _options.Decimals, _writer, "", 0)
                                If VBrief = 0 Then
                                    AutoReportModule.AppendRow(_writer)
                                End If
                            End If

                        End If
                    End With
                Next I
            Next

            ' Runs once, after every page has been written, with the same fixed layout arguments
            ' on every call.
            AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
