' Writes a factor table into the shared report writer state, one group at a time, for group
' numbers 1 to Decimals. For each group it first collects the term cells whose Revision equals the
' group number, placing the group's own cell (index Delay + group) ahead of them, and sums their
' positive pressures. During the first group it writes the title block once, then a summary block
' taken from the cell at index _analysis.Mode. Each collected cell then gets a row of estimate,
' SE, bounds, z and two-sided p, and cells with Index 1 also get a second line. Mode controls
' which rows print, and a keep-together layout is applied to the writer state at the end.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class FactorReportBuilder

        ''' <summary>
        ''' Mode chooses the layout: 0 prints every term row and calls AppendRow after each second
        ''' line, and 1 prints only group rows and uses a fixed footer label. Any other value prints
        ''' no summary heading and behaves like 1 for rows. Mode is not reassigned here.
        ''' </summary>
        Private Sub BuildReport(ByRef Mode As Integer)
            ' Reset once per call, so the title block is written during the first group only, not
            ' once per group; it is checked inside the row loop, and with Decimals 0 nothing but
            ' the final layout is written.
            _headerWritten = 0
            ' Slots 0 to 20, of which 1 to 19 are used. The summary block fills this array before
            ' it is first cleared, so its unset z and p columns pass Nothing.
            _rowValues = New Object(20) {}

            ' P is local, so the summary block is written once per call, straight after the title
            ' block.
            Dim P = 0
            Dim ki() As Integer
            Dim ki2 As Integer
            Dim kx8, kx9 As Double
            Dim i, idx, iii As Integer
            Dim HB, h, ca, ZA, LS2, LS4, FN, LS1, LS, Z3a3, HB1, Z3a2, Z3a4, Z3a5, Z3a6 As String
            Dim SS, ppb, SS2, pvb As Double
            With Me
                For _rowIndex = 1 To _analysis.Decimals
                    ' Gates the per-group heading so that each group gets at most one heading,
                    ' above its first printed cell.
                    _headerWritten2 = 0
                    ' kx8 and kx9 are complete before any row of the group prints, because the
                    ' gathering loop finishes first.
                    kx8 = 0
                    kx9 = 0

                    ' ki needs one slot more than the group has matching terms, because slot 1 is
                    ' taken by the group's own row. A group with more than Mode - 1 matching
                    ' terms would overflow it.
                    ki = New Integer(_analysis.Mode) {}
                    ' The first entry is the group's own summary cell, Delay + group number.
                    ' It therefore prints before that group's terms. For example, with 5 terms,
                    ' group 2 starts at cell 7.
                    ki(1) = _analysis.Delay + _rowIndex
                    ' ki2 counts filled slots and starts at 1 for the group cell, so the row loop
                    ' below runs at least once per group even when no term matches.
                    ki2 = 1

                    ' Only term cells 1 to Delay are scanned, and they keep index order. A term
                    ' belongs to the group whose number equals its Revision.
                    For i = 1 To _analysis.Delay
                        If (_rowIndex = _cells(i).Revision) Then
                            ki2 = ki2 + 1
                            ki(ki2) = i
                            ' Zero and negative pressures are skipped, so terms with Pressures(1)
                            ' of 3, -1 and 4 give kx8 = 7.
                            If (_cells(i).Pressures(1) > 0.0#) Then kx8 = kx8 + _cells(i).Pressures(1)
                            If (_cells(i).Pressures(2) > 0.0#) Then kx9 = kx9 + _cells(i).Pressures(2)
                        End If
                    Next i

                    For iii = 1 To ki2
                        idx = ki(iii)
                        If (_headerWritten = 0) Then
                            _headerWritten = 1

                            ' Title and subtitle are stored in fields here rather than written.
                            _titleText = StringTable.ReadString(207229)
                            _subtitleText = StringTable.ReadString(834020)

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1226168), 0, _writerState)

                            h = ""

                            ' A BeamCount other than 0 or 1 leaves h empty, and the label is still
                            ' appended with that empty value. Group and ca below follow the same
                            ' rule.
                            Select Case _analysis.BeamCount
                                Case 0
                                    h = StringTable.ReadString(1226243)
                                Case 1
                                    h = StringTable.ReadString(733450)
                            End Select

                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(822198), 0, h, 0, _writerState, 1)

                            ' A Dimension other than 0 or 1 appends no line at all.
                            Select Case _analysis.Dimension
                                Case 0
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224900), 0, _writerState, 3)
                                Case 1
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224933), 0, _writerState, 3)
                            End Select

                            ca = ""

                            Select Case _analysis.Group
                                Case 0
                                    ca = StringTable.ReadString(1225451)
                                Case 1
                                    ca = StringTable.ReadString(1225460)
                            End Select

                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(820188), 0, ca, 0, _writerState, 1)

                            ' Mode 1 uses a fixed footer label. Otherwise the selected factor's
                            ' display name is used when Sections > 0, or a default label when
                            ' it is not.
                            If (Mode = 1) Then
                                _footerText = StringTable.ReadString(583595)
                            ElseIf (_analysis.Sections > 0) Then
                                ._footerText = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Sections), _analysis.Exponent, 0)
                            Else
                                _footerText = StringTable.ReadString(525881)
                            End If

                            ' With one group there is no group factor to name, so the header is
                            ' blank. Otherwise it wraps the display name of Factors(Periods) in
                            ' the same two strings that frame each per-group heading.
                            If (_analysis.Decimals <= 1) Then
                                _header = ""
                            Else
                                ._header = StringTable.ReadString(424612) & ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0) & StringTable.ReadString(279562)
                            End If

                            HB = StringTable.ReadString(50523)
                            FN = StringTable.ReadString(294819)
                            LS1 = StringTable.ReadString(1226266)
                            LS2 = StringTable.ReadString(423047)

                            LS4 = StringTable.ReadString(85551)
                            LS = StringTable.ReadString(85614)
                            ' ZA embeds the project name between two fixed strings.
                            ZA = StringTable.ReadString(982811) & _analysis.ProjectName & StringTable.ReadString(1226301)

                            HB1 = StringTable.ReadString(1219047)
                            Z3a2 = StringTable.ReadString(582292)
                            Z3a3 = StringTable.ReadString(1225500)
                            Z3a5 = StringTable.ReadString(1226318)
                            Z3a4 = StringTable.ReadString(294819)
                            Z3a6 = StringTable.ReadString(828110)

                            ' The first call leads with _header and the second with _footerText.
                            ' Every string is paired with a 0, and the writer state closes each
                            ' list.
                            AutoReportModule.InvokeWithArguments(_header, 0, LS1, 0, HB, 0, ZA, 0, HB, 0, Z3a5, 0, HB, 0, Z3a3, 0, HB, 0, _writerState)
                            AutoReportModule.InvokeWithArguments(_footerText, 0, FN, 0, LS2, 0, LS4, 0, LS, 0, Z3a4, 0, Z3a6, 0, HB1, 0, Z3a2, 0, _writerState)
                        End If
                        If (P = 0) Then
                            P = 1

                            ' The summary reads the cell whose index equals _analysis.Mode, not
                            ' the Mode argument.
                            With _cells(_analysis.Mode)
                                ' Mode 1 gets this heading only when there are several groups,
                                ' while Mode 0 picks one of two headings by group count.
                                If (Mode = 1 And _analysis.Decimals > 1) Then
                                    AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _writerState, 1, True, True, "", StringTable.ReadString(50523), 0)
                                End If
                                If (Mode = 0) Then
                                    If (_analysis.Decimals = 1) Then
                                        AutoReportModule.WriteCell(StringTable.ReadString(622431), 0, _writerState, 1, True, True, "", StringTable.ReadString(50523), 0)
                                    Else
                                        AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _writerState, 1, True, True, "", StringTable.ReadString(50523), 0)
                                    End If
                                End If

                                _rowValues(2) = ListSamples.FormatNumberValue(.Restraints(1).Value, _analysis.ValueFormat)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Restraints(1).SE, _analysis.SEFormat)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Restraints(1).Lower, _analysis.ValueFormat)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Upper, _analysis.ValueFormat)
                                _rowValues(1) = StringTable.ReadString(1219047)
                                ' -1.7E+308 marks a missing value. It is the starting value of z
                                ' and p, and a Value equal to it turns their computation off.
                                ppb = -1.7E+308

                                SS = -1.7E+308
                                ' z = Value / SE and p = 2 * NormalCdf(-|z|), the two-sided normal
                                ' p-value. For Value 2 and SE 1, z is 2 and p is about 0.0455.
                                ' When SE is 0 or less, or Value is missing, columns 6 and 7 are
                                ' left unset.
                                If (.Restraints(1).SE > 0.0# AndAlso .Restraints(1).Value <> -1.7E+308) Then
                                    ppb = .Restraints(1).Value / .Restraints(1).SE
                                    SS = 2 * DistributionFunctions.NormalCdf(-Math.Abs(ppb))
                                    _rowValues(6) = ListSamples.FormatNumberValue(ppb, _analysis.StatFormat)
                                    _rowValues(7) = ListSamples.FormatNumberValue(SS, _analysis.ProbFormat)
                                End If

                                ' The summary row shows a fixed 100 in its count column.
                                _rowValues(9) = ListSamples.FormatNumberValue(100, _analysis.CountFormat)

                                ' Every value is paired with _analysis.Rows except the label and
                                ' the last two, which get 0. Column 10 is never set, so it passes
                                ' Nothing.
                                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _rowValues(9), 0, _rowValues(10), 0, _writerState, "", 0)

                                _rowValues(11) = StringTable.ReadString(582292)

                                ' The second summary line takes its numbers from the first element
                                ' of the first member.
                                With .Members(1).Elements(1)
                                    _rowValues(12) = ListSamples.FormatNumberValue(.Phase, _analysis.ValueFormat)
                                    _rowValues(13) = ListSamples.FormatNumberValue(.Frequency, _analysis.SEFormat)
                                    _rowValues(14) = ListSamples.FormatNumberValue(.Efficiency, _analysis.ValueFormat)
                                    _rowValues(15) = ListSamples.FormatNumberValue(.Loss, _analysis.ValueFormat)
                                    _rowValues(16) = ListSamples.FormatNumberValue(.Clearance, _analysis.StatFormat)
                                    _rowValues(17) = ListSamples.FormatNumberValue(.Margin, _analysis.ProbFormat)
                                End With

                                ' Columns 10 and 9 are passed in the opposite order to the first
                                ' line, so the 100 appears in the last position here.
                                AutoReportModule.AppendValues(_rowValues(11), 0, _rowValues(12), _analysis.Rows, _rowValues(13), _analysis.Rows, _rowValues(14), _analysis.Rows, _rowValues(15), _analysis.Rows, _rowValues(16), _analysis.Rows, _rowValues(17), _analysis.Rows, _rowValues(10), 0, _rowValues(9), 0, _writerState, "", 0)

                                ' With a single group in Mode 0, this heading follows the summary
                                ' block in place of the per-group headings, which need Decimals >
                                ' 1.
                                If (_analysis.Decimals = 1 AndAlso Mode = 0) Then
                                    AutoReportModule.WriteCell(StringTable.ReadString(1225594), 0, _writerState, 1, True, True, "", StringTable.ReadString(50523), 0)
                                End If
                            End With
                        End If

                        ' Cleared before each cell so that values from the previous row do not
                        ' carry over. This matters for z and p when this cell's SE is not
                        ' positive.
                        _rowValues = New Object(20) {}

                        With _cells(idx)
                            ' Term cells always pass this test, since they were chosen by it. The
                            ' group's own cell prints only when its Revision equals the group
                            ' number.
                            If (_rowIndex = .Revision) Then
                                If (_headerWritten2 = 0 And _analysis.Decimals > 1) Then
                                    _headerWritten2 = 1
                                    ' The heading wraps the group's alias in the same two strings
                                    ' as the header. It precedes the group's first cell that
                                    ' passes the Revision test.
                                    AutoReportModule.WriteCell(StringTable.ReadString(424612) & _analysis.Aliases(_rowIndex) & StringTable.ReadString(279562), 0, _writerState, 1, True, True, "", StringTable.ReadString(50523), 0)
                                End If
                                _rowValues(1) = .Description
                                _rowValues(2) = ListSamples.FormatNumberValue(.Restraints(1).Value, _analysis.ValueFormat)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Restraints(1).SE, _analysis.SEFormat)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Restraints(1).Lower, _analysis.ValueFormat)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Upper, _analysis.ValueFormat)

                                ' Counts are shown as stored here, including zero or negative
                                ' values that the group sums skip.
                                _rowValues(8) = ListSamples.FormatNumberValue(.Pressures(1), _analysis.CountFormat)
                                _rowValues(9) = ListSamples.FormatNumberValue(.Pressures(2), _analysis.CountFormat)
                                pvb = -1.7E+308

                                SS2 = -1.7E+308
                                If (.Restraints(1).SE > 0.0# AndAlso .Restraints(1).Value <> -1.7E+308) Then
                                    pvb = .Restraints(1).Value / .Restraints(1).SE
                                    SS2 = 2 * DistributionFunctions.NormalCdf(-Math.Abs(pvb))
                                    _rowValues(6) = ListSamples.FormatNumberValue(pvb, _analysis.StatFormat)
                                    _rowValues(7) = ListSamples.FormatNumberValue(SS2, _analysis.ProbFormat)
                                End If

                                ' An Index 1 cell gets a fixed label and a second line. Its first
                                ' row shows the group's summed Pressures(1) in column 8 with
                                ' column 9 blank, and the summed Pressures(2) goes to column 19 on
                                ' the second line.
                                If (.Index = 1) Then
                                    _rowValues(1) = StringTable.ReadString(1225609)
                                    _rowValues(11) = StringTable.ReadString(1225632)
                                    ' The second line starts with the second restraint's Value,
                                    ' followed by the first element's statistics. Column 18 is
                                    ' never set and passes Nothing.
                                    _rowValues(12) = ListSamples.FormatNumberValue(.Restraints(2).Value, _analysis.ValueFormat)

                                    With .Members(1).Elements(1)
                                        _rowValues(13) = ListSamples.FormatNumberValue(.Frequency, _analysis.SEFormat)
                                        _rowValues(14) = ListSamples.FormatNumberValue(.Efficiency, _analysis.ValueFormat)
                                        _rowValues(15) = ListSamples.FormatNumberValue(.Loss, _analysis.ValueFormat)
                                        _rowValues(16) = ListSamples.FormatNumberValue(.Clearance, _analysis.StatFormat)
                                        _rowValues(17) = ListSamples.FormatNumberValue(.Margin, _analysis.ProbFormat)
                                    End With

                                    _rowValues(9) = ""
                                    _rowValues(8) = ListSamples.FormatNumberValue(kx8, _analysis.CountFormat)
                                    _rowValues(19) = ListSamples.FormatNumberValue(kx9, _analysis.CountFormat)

                                    If (.Restraints(1).SE > 0.0# AndAlso .Restraints(1).Value <> -1.7E+308) Then
                                        pvb = .Restraints(1).Value / .Restraints(1).SE
                                        SS2 = 2 * DistributionFunctions.NormalCdf(-Math.Abs(pvb))
                                        _rowValues(6) = ListSamples.FormatNumberValue(pvb, _analysis.StatFormat)
                                        _rowValues(7) = ListSamples.FormatNumberValue(SS2, _analysis.ProbFormat)
                                    End If

                                End If

                                ' In Mode 1 only cells past Delay (the group rows) are
                                ' printed. Individual term rows are left out, but their Index = 1
                                ' second line below still prints.
                                If (Mode = 0 Or idx > _analysis.Delay) Then
                                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _rowValues(8), _analysis.Rows, _rowValues(9), _analysis.Rows, _writerState, "", 0)
                                End If

                                ' The second line prints whatever Mode is, even when the first row
                                ' was suppressed.
                                If (.Index = 1) Then
                                    AutoReportModule.AppendValues(_rowValues(11), 0, _rowValues(12), _analysis.Rows, _rowValues(13), _analysis.Rows, _rowValues(14), _analysis.Rows, _rowValues(15), _analysis.Rows, _rowValues(16), _analysis.Rows, _rowValues(17), _analysis.Rows, _rowValues(18), _analysis.Rows, _rowValues(19), _analysis.Rows, _writerState, "", 0)

                                    ' Only Mode 0 calls AppendRow after an Index 1 cell's second
                                    ' line.
                                    If (Mode = 0) Then AutoReportModule.AppendRow(_writerState)
                                End If
                            End If
                        End With
                    Next iii

                Next
            End With
            ' Layout is applied once, after all groups. This happens even when Decimals is 0 and
            ' no rows were written.
            AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
