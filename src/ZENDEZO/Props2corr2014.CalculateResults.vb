' Builds one results table in the report held in _header from the values in _detailItem.
' _detailItem.SolveFor and a set of per-row flags decide which rows are written. Each branch
' follows the same order: set up the ruler and the heading lines only if at least one of its rows
' is enabled, append each enabled row as seven cells staged in the shared _rowValues array, add
' footer notes, then call ApplyKeepTogetherLayout under the same condition as the heading. Every
' row repeats three ratio values in columns two to four and puts a statistic, a probability and a
' decision text in columns five to seven. The Case Else branch also writes the class fields
' _scaleFactor and _titleText before it builds each row.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

#Region " CalculateResults "

    ''' <summary>
    ''' Takes no parameters and returns nothing. Everything it reads comes from _detailItem,
    ''' _totalCount and _rulers(6), and everything it writes goes to _header through
    ''' AutoReportModule, so those fields must be set before it is called.
    ''' </summary>
    Private Sub CalculateResults()
        ' SolveFor 0 and 1 have their own branches; any other value, including a negative one,
        ' falls through to Case Else.
        Select Case _detailItem.SolveFor
            Case 0
                ' The flags are combined with Or, so the heading is written when any of the five
                ' row flags is nonzero. When all five are zero this branch adds nothing to the
                ' report.
                If (_detailItem.Flag0D Or _detailItem.Flag0A Or _detailItem.Flag0B Or _detailItem.Flag0C Or _detailItem.Flag0E) <> 0 Then
                    ' Ten tab widths; the same array appears in all three branches, so the column
                    ' layout is identical whichever branch runs.
                    Dim tabStops As Double() = {0, 0.5, 2.4, 1, 1, 0.9, 0.9, 0.3, 0.7, 0.7}
                    ' The preset is applied to _rulers(6) before that ruler is passed with _header
                    ' to ApplyRulerJustifications, so swapping these two calls would hand the
                    ' header a ruler without these stops.
                    AutoReportModule.ApplyTabPreset(3, tabStops, _rulers(6))
                    AutoReportModule.ApplyRulerJustifications(_rulers(6), _header)
                    ' The title is fixed here, while the titles in the other two branches depend
                    ' on _totalCount.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1302218), 0, _header)
                    ' Both numeric parts of this line come from SuperChiSquare.NullValue, turned
                    ' into text by the & operator. The other two branches use SuperTest.NullValue
                    ' in this position.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1302327) & _detailItem.SuperChiSquare.NullValue & StringTable.ReadString(1302356) & _detailItem.SuperChiSquare.NullValue, 0, _header, 3)
                    ' Three heading lines of seven cells each follow, and their cell positions
                    ' line up with _rowValues(1) through _rowValues(7) in the rows below.
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
                    ' Only the last cell of the third heading line varies: it joins
                    ' _detailItem.RunLabel with a fixed string.
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1302443), 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, _detailItem.RunLabel & StringTable.ReadString(244240), 0, _header)
                End If

                If _detailItem.Flag0A <> 0 Then
                    ' Eight slots are allocated but slot 0 is never used; slots 1 to 7 map to the
                    ' seven columns. A fresh array per row matters because cell 7 is assigned only
                    ' when the probability passes the check below, so reusing the previous array
                    ' could carry an old decision into this row.
                    _rowValues = New Object(7) {}
                    ' The label gets an extra suffix when ChiSquareTest.NullValue is nonzero. The
                    ' footer test at the end of this branch checks the same value, so the suffix
                    ' and its note appear together.
                    _rowValues(1) = StringTable.ReadString(1302458) & If(_detailItem.ChiSquareTest.NullValue <> 0, StringTable.ReadString(911208), "")
                    ' Columns 2 to 4 hold the same three ratios in every row of every branch, all
                    ' formatted with NumberFormat2.
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    ' The statistic is formatted with Rounding and the probability with Tolerance,
                    ' a split every row keeps for columns 5 and 6.
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.McNemar.Ts, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.McNemar.Prob, _detailItem.Tolerance)
                    ' When the probability equals -1.7E+308 no decision is written and cell 7
                    ' stays Nothing. The probability itself is still formatted above exactly as it
                    ' stands.
                    If _detailItem.McNemar.Prob <> -1.7E+308 Then
                        ' This is a strict less-than test. With AlphaValue 0.05, a probability of
                        ' 0.03 selects string 202321, while exactly 0.05 selects 202328.
                        If _detailItem.McNemar.Prob < _detailItem.AlphaValue Then
                            _rowValues(7) = StringTable.ReadString(202321)
                        Else
                            _rowValues(7) = StringTable.ReadString(202328)
                        End If
                    End If
                    ' Each cell value is followed by 0, and _header, an empty string and 0 close
                    ' the call; every row in this method is appended in this same form.
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' Same row shape as the previous one, but the statistic and probability come from
                ' McNemarCorrected instead of McNemar.
                If _detailItem.Flag0B <> 0 Then
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(1302473) & If(_detailItem.ChiSquareTest.NullValue <> 0, StringTable.ReadString(911208), "")
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.McNemarCorrected.Ts, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.McNemarCorrected.Prob, _detailItem.Tolerance)
                    If _detailItem.McNemarCorrected.Prob <> -1.7E+308 Then
                        If _detailItem.McNemarCorrected.Prob < _detailItem.AlphaValue Then
                            _rowValues(7) = StringTable.ReadString(202321)
                        Else
                            _rowValues(7) = StringTable.ReadString(202328)
                        End If
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' This row has no statistic of its own. Cell 5 is set to an empty string so the
                ' column stays blank, while ResultC's probability still receives a decision
                ' against AlphaValue.
                If _detailItem.Flag0C <> 0 Then
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(1302508) & If(_detailItem.ChiSquareTest.NullValue <> 0, StringTable.ReadString(911208), "")
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ""
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.ResultC.Prob, _detailItem.Tolerance)
                    If _detailItem.ResultC.Prob <> -1.7E+308 Then
                        If _detailItem.ResultC.Prob < _detailItem.AlphaValue Then
                            _rowValues(7) = StringTable.ReadString(202321)
                        Else
                            _rowValues(7) = StringTable.ReadString(202328)
                        End If
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' Unlike the three rows above, this label never gets the suffix, which matches the
                ' footer test below that leaves Flag0D out.
                If _detailItem.Flag0D <> 0 Then
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(1302557)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.DiffLowerTest.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.DiffLowerTest.Probability, _detailItem.Tolerance)
                    ' The decision text is taken directly from DiffLowerTest rather than derived
                    ' from AlphaValue, so this row has no -1.7E+308 check.
                    _rowValues(7) = _detailItem.DiffLowerTest.Decision
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' Uses ChiSquareTest's statistic and probability, and decides against AlphaValue
                ' in the same way as the first three rows.
                If _detailItem.Flag0E <> 0 Then
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(733164)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.ChiSquareTest.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.ChiSquareTest.Probability, _detailItem.Tolerance)
                    If _detailItem.ChiSquareTest.Probability <> -1.7E+308 Then
                        If _detailItem.ChiSquareTest.Probability < _detailItem.AlphaValue Then
                            _rowValues(7) = StringTable.ReadString(202321)
                        Else
                            _rowValues(7) = StringTable.ReadString(202328)
                        End If
                    End If
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' This is true only when ChiSquareTest.NullValue is nonzero and at least one of
                ' Flag0A, Flag0B or Flag0C is nonzero, which is exactly when one of those rows
                ' carries the label suffix.
                If (_detailItem.ChiSquareTest.NullValue <> 0) And (_detailItem.Flag0A Or _detailItem.Flag0B Or _detailItem.Flag0C) Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1302578), 0, _header, 0)
                End If
                ' Footer note for the Flag0D row. The Flag1A and Flag2A rows add the same string
                ' in the other branches.
                If _detailItem.Flag0D <> 0 Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1302708), 0, _header, 0)
                End If
                ' Same condition as the heading test at the top of the branch, so this call only
                ' runs for a block that was started and filled. It comes after the rows and
                ' footers have been appended.
                If (_detailItem.Flag0D Or _detailItem.Flag0A Or _detailItem.Flag0B Or _detailItem.Flag0C Or _detailItem.Flag0E) <> 0 Then
                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If

            ' Two possible rows here, and each one uses a Decision string supplied by its result
            ' object rather than one compared with AlphaValue in this method.
            Case 1
                If (_detailItem.Flag1A Or _detailItem.Flag1B) <> 0 Then
                    Dim tabStops As Double() = {0, 0.5, 2.4, 1, 1, 0.9, 0.9, 0.3, 0.7, 0.7}
                    AutoReportModule.ApplyTabPreset(3, tabStops, _rulers(6))
                    AutoReportModule.ApplyRulerJustifications(_rulers(6), _header)
                    ' Only 339, 349, 350 and 351 set a title, and 339 and 350 share the same
                    ' string. Any other _totalCount leaves the block without a title, but the rest
                    ' of the block is still written.
                    Select Case _totalCount
                        Case 339
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1302854), 0, _header)
                        Case 351
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1302975), 0, _header)
                        Case 349
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1303086), 0, _header)
                        Case 350
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1302854), 0, _header)
                    End Select
                    ' Uses SuperTest.NullValue twice, where the SolveFor 0 branch uses
                    ' SuperChiSquare.NullValue.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1303189) & _detailItem.SuperTest.NullValue & StringTable.ReadString(1303218) & _detailItem.SuperTest.NullValue, 0, _header, 3)
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1302443), 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, _detailItem.RunLabel & StringTable.ReadString(244240), 0, _header)
                End If

                ' Reuses the Flag0D row label, with SuperTest supplying columns 5 to 7.
                If _detailItem.Flag1A <> 0 Then
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(1302557)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.SuperTest.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.SuperTest.Probability, _detailItem.Tolerance)
                    ' No -1.7E+308 check is needed here because the decision comes ready-made from
                    ' SuperTest.
                    _rowValues(7) = _detailItem.SuperTest.Decision
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' Reuses the Flag0E row label, with SuperChiSquare supplying columns 5 to 7.
                If _detailItem.Flag1B <> 0 Then
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(733164)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.SuperChiSquare.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_detailItem.SuperChiSquare.Probability, _detailItem.Tolerance)
                    _rowValues(7) = _detailItem.SuperChiSquare.Decision
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' In this branch only the Flag1A row adds a footer.
                If _detailItem.Flag1A <> 0 Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1302708), 0, _header, 0)
                End If
                ' Finishes the block under the same condition that started it.
                If (_detailItem.Flag1A Or _detailItem.Flag1B) <> 0 Then
                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If

            ' Mirrors the SolveFor 1 branch but uses its own title and note strings. It reports
            ' one minus each probability and decides against AlphaValue itself instead of using
            ' the stored Decision.
            Case Else
                If (_detailItem.Flag2A Or _detailItem.Flag2B) <> 0 Then
                    Dim tabStops As Double() = {0, 0.5, 2.4, 1, 1, 0.9, 0.9, 0.3, 0.7, 0.7}
                    AutoReportModule.ApplyTabPreset(3, tabStops, _rulers(6))
                    AutoReportModule.ApplyRulerJustifications(_rulers(6), _header)
                    ' The same four _totalCount values are recognised, again with 339 and 350
                    ' sharing a title.
                    Select Case _totalCount
                        Case 339
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1303257), 0, _header)
                        Case 351
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1303378), 0, _header)
                        Case 349
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1303489), 0, _header)
                        Case 350
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1303257), 0, _header)
                    End Select
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1303592) & _detailItem.SuperTest.NullValue & StringTable.ReadString(1303621) & _detailItem.SuperTest.NullValue, 0, _header, 3)
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, _header)
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, StringTable.ReadString(1302443), 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, _detailItem.RunLabel & StringTable.ReadString(244240), 0, _header)
                End If

                ' _scaleFactor and _titleText are class fields used here as scratch values. Both
                ' are set on every path before the row reads them, so nothing left by an earlier
                ' call leaks into this row.
                If _detailItem.Flag2A <> 0 Then
                    ' When the probability equals -1.7E+308 that value is passed through unchanged
                    ' rather than subtracted from 1. The decision cell then gets an empty string
                    ' instead of staying Nothing.
                    If _detailItem.SuperTest.Probability = -1.7E+308 Then
                        _scaleFactor = -1.7E+308
                        _titleText = ""
                    Else
                        ' Worked case: a probability of 0.97 gives 0.03, which with AlphaValue
                        ' 0.05 selects string 202321. A probability of 0.9 gives 0.1, which
                        ' selects 202328.
                        _scaleFactor = 1 - _detailItem.SuperTest.Probability
                        If _scaleFactor < _detailItem.AlphaValue Then
                            _titleText = StringTable.ReadString(202321)
                        Else
                            _titleText = StringTable.ReadString(202328)
                        End If
                    End If
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(1302557)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.SuperTest.Statistic, _detailItem.Rounding)
                    ' Column 6 shows the adjusted value, not the probability stored in SuperTest.
                    _rowValues(6) = ListSamples.FormatNumberValue(_scaleFactor, _detailItem.Tolerance)
                    _rowValues(7) = _titleText
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' Same adjustment as the previous row, applied to SuperChiSquare's probability and
                ' reusing the same two fields.
                If _detailItem.Flag2B <> 0 Then
                    If _detailItem.SuperChiSquare.Probability = -1.7E+308 Then
                        _scaleFactor = -1.7E+308
                        _titleText = ""
                    Else
                        ' This overwrites what the Flag2A row left in _scaleFactor and _titleText.
                        ' That row has already been appended, so its cells are unaffected.
                        _scaleFactor = 1 - _detailItem.SuperChiSquare.Probability
                        If _scaleFactor < _detailItem.AlphaValue Then
                            _titleText = StringTable.ReadString(202321)
                        Else
                            _titleText = StringTable.ReadString(202328)
                        End If
                    End If
                    _rowValues = New Object(7) {}
                    _rowValues(1) = StringTable.ReadString(733164)
                    _rowValues(2) = ListSamples.FormatNumberValue(_detailItem.ReinforcementRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(3) = ListSamples.FormatNumberValue(_detailItem.ShearRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(4) = ListSamples.FormatNumberValue(_detailItem.DifferenceRatio.Value, _detailItem.NumberFormat2)
                    _rowValues(5) = ListSamples.FormatNumberValue(_detailItem.SuperChiSquare.Statistic, _detailItem.Rounding)
                    _rowValues(6) = ListSamples.FormatNumberValue(_scaleFactor, _detailItem.Tolerance)
                    _rowValues(7) = _titleText
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _header, "", 0)
                End If

                ' As in the other branches, only the first of the two rows adds a footer.
                If _detailItem.Flag2A <> 0 Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1302708), 0, _header, 0)
                End If
                ' Runs only if a row was written, matching the heading condition at the top of
                ' this branch.
                If (_detailItem.Flag2A Or _detailItem.Flag2B) <> 0 Then
                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
        End Select
    End Sub

#End Region

End Class
End Namespace
