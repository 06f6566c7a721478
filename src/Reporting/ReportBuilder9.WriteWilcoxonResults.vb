' Writes one report section for a two-group rank test from the values held in MannWhitneyResult. A
' first table always shows, for each ordering of the two variables, the U value, the rank sum,
' Wnmean and the shared wnsigma, with a footer giving the tie-set count and multiplicity. When
' ScaleFactor + Margin + Padding is nonzero, a second table follows inside a keep-together block.
' In it each nonzero flag adds one row: ScaleFactor the exact probability, Margin the Z
' probability and Padding the zcc probability. Footers and an optional definition text come after
' the rows, and EndBlock closes the block. The class fields ControlItems and _messageParts are
' rebuilt here as scratch buffers, and Revision (145, 415 or 416) selects the titles, header rows
' and hypothesis wording.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9

#Region "Methods"
    Private Sub WriteWilcoxonResults()
        Dim hypothesisText As String = Nothing
        Dim zProbability As Double = 0
        Dim zccProbability As Double = 0
        Dim exactProbability As Double = 0

        ' Runs before anything is written to the report.
        ChartHelpers.PollForCancel()

        AutoReportModule.ApplyRulerJustifications(_rulers(7), HeTestOptions)

        ' Only these three Revision values set a title; any other value makes no title call, and
        ' the same holds for the later Revision switches.
        Select Case Revision
            Case 145
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998649), 0, HeTestOptions)
            Case 415
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998813), 0, HeTestOptions)
            Case 416
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998975), 0, HeTestOptions)
        End Select

        AutoReportModule.SetTableSubTitle(StringTable.ReadString(999153), HeTestOptions)
        ' The first argument, 7, matches the seven nonzero stops (0.5, 2, 2.9, 3.9, 4.8, 5.9, 6.8)
        ' that ruler 8 gets for this table; the trailing zeros fill the unused slots.
        AutoReportModule.SetTabs(_rulers(8), 7, 0.5, 2, 2.9, 3.9, 4.8, 5.9, 6.8, 0, 0, 0, 0, 0, 0, 0)
        ' Justifications are applied after SetTabs, so they act on the stops just set.
        AutoReportModule.ApplyRulerJustifications(_rulers(8), HeTestOptions)

        AutoReportModule.Invoke("", 0, StringTable.ReadString(999186), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0, HeTestOptions)
        AutoReportModule.Invoke(StringTable.ReadString(999197), 0, StringTable.ReadString(823979), 0, StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0, HeTestOptions)
        ' The indices are crossed: the row labelled VarName(1) then VarName(2) shows U, SumRanks
        ' and Wnmean from index 2, and the next row uses index 1. Both rows show the same wnsigma.
        AutoReportModule.AppendValues(MannWhitneyResult.VarName(1) & StringTable.ReadString(244237) & MannWhitneyResult.VarName(2), 0, MannWhitneyResult.U(2), DefaultFlag, MannWhitneyResult.SumRanks(2), DefaultFlag, MannWhitneyResult.Wnmean(2), DefaultFlag, MannWhitneyResult.wnsigma, DefaultFlag, HeTestOptions, "", 0)
        AutoReportModule.AppendValues(MannWhitneyResult.VarName(2) & StringTable.ReadString(244237) & MannWhitneyResult.VarName(1), 0, MannWhitneyResult.U(1), DefaultFlag, MannWhitneyResult.SumRanks(1), DefaultFlag, MannWhitneyResult.Wnmean(1), DefaultFlag, MannWhitneyResult.wnsigma, DefaultFlag, HeTestOptions, "", 0)
        ' Format is applied to both values before concatenation, so the footer reads as text even
        ' when NumTieSets is 0.
        AutoReportModule.AddFooterText(StringTable.ReadString(999233) + Format(MannWhitneyResult.NumTieSets) + StringTable.ReadString(999284) + Format(MannWhitneyResult.Multiplicity), 0, HeTestOptions, 0)

        ' The sum is tested, not each flag. For example 1 + 0 + 0 = 1 shows the second table,
        ' while 1 + -1 + 0 = 0 skips it and takes the Default2 branch below.
        If (ScaleFactor + Margin + Padding) <> 0 Then
            ' The adjustment grows with the flags. With all three set to 1 it becomes 17 + 3 = 20,
            ' and it is set before the block opens.
            HeTestOptions.AutoReport.LinesOnReportAdjustment = 17 + ScaleFactor + Margin + Padding
            ' Opens the keep-together block that the EndBlock call at the end of this branch
            ' closes; all three ApplyKeepTogetherLayout calls pass the same spacing values.
            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.BeginBlock, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Select Case Revision
                Case 145
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998649), 0, HeTestOptions)
                Case 415
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998813), 0, HeTestOptions)
                Case 416
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998975), 0, HeTestOptions)
            End Select

            AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), HeTestOptions)
            ' The same ruler 8 is reused with a count of 5 and stops 0.5, 2.2, 3.8, 4.7 and 5.6.
            ' Justifications are applied again after the new stops.
            AutoReportModule.SetTabs(_rulers(8), 5, 0.5, 2.2, 3.8, 4.7, 5.6, 1, 1, 0, 0, 0, 0, 0, 0, 0)
            AutoReportModule.ApplyRulerJustifications(_rulers(8), HeTestOptions)

            ' Header.
            Select Case Revision
                Case 145
                    ' Revision 145 gets two header lines. Revisions 415 and 416 get three,
                    ' differing only in the middle line's last cell (993054 versus 993288), and
                    ' every version ends with FileName in the last cell.
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(822485), 0, HeTestOptions)
                    AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
                Case 415
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, HeTestOptions)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(993054), 0, HeTestOptions)
                    AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
                Case 416
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, HeTestOptions)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(993288), 0, HeTestOptions)
                    AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
            End Select

            ' Revision 145 builds text for all three alternatives using the signed
            ' TailProbability. Revisions 415 and 416 use Math.Abs and name Curves(2) before
            ' Curves(1), and they swap strings 293499 and 1753 between LessThan and GreaterThan.
            ' For NotEqual under 415 or 416, hypothesisText stays Nothing.
            Select Case Revision
                Case 145
                    Select Case AlternativeHypothesis
                        Case _AlternativeHypo.NotEqual
                            hypothesisText = StringTable.ReadString(999371) & Format(TailProbability)
                        Case _AlternativeHypo.LessThan
                            hypothesisText = StringTable.ReadString(999406) & Format(TailProbability)
                        Case _AlternativeHypo.GreaterThan
                            hypothesisText = StringTable.ReadString(999441) & Format(TailProbability)
                    End Select
                Case 415
                    Select Case AlternativeHypothesis
                        Case _AlternativeHypo.LessThan
                            hypothesisText = StringTable.ReadString(999476) & Curves(2).GroupName & StringTable.ReadString(999483) & Curves(1).GroupName & StringTable.ReadString(293499) & Format(Math.Abs(TailProbability))
                        Case _AlternativeHypo.GreaterThan
                            hypothesisText = StringTable.ReadString(999476) & Curves(2).GroupName & StringTable.ReadString(999496) & Curves(1).GroupName & StringTable.ReadString(1753) & Format(Math.Abs(TailProbability))
                    End Select
                Case 416
                    Select Case AlternativeHypothesis
                        Case _AlternativeHypo.LessThan
                            hypothesisText = StringTable.ReadString(999476) & Curves(2).GroupName & StringTable.ReadString(999483) & Curves(1).GroupName & StringTable.ReadString(1753) & Format(Math.Abs(TailProbability))
                        Case _AlternativeHypo.GreaterThan
                            hypothesisText = StringTable.ReadString(999476) & Curves(2).GroupName & StringTable.ReadString(999496) & Curves(1).GroupName & StringTable.ReadString(293499) & Format(Math.Abs(TailProbability))
                    End Select
            End Select

            ' Indices 1 to 5 hold the five cells of a row and index 0 is never used. The array is
            ' shared by all three rows, so each row overwrites the cells it sets.
            ControlItems = New Object(5) {}
            If ScaleFactor <> 0 Then
                ControlItems(1) = hypothesisText
                ControlItems(2) = StringTable.ReadString(999509)
                ControlItems(3) = ""

                ' The exact probability is reported only when there are no tie sets. With ties,
                ' cell 4 is empty, cell 5 stays Nothing from the new array, and the sentinel below
                ' marks the value as absent.
                If MannWhitneyResult.NumTieSets = 0 Then
                    Select Case AlternativeHypothesis
                        Case _AlternativeHypo.NotEqual
                            exactProbability = MannWhitneyResult.ExactProb.Both
                        Case _AlternativeHypo.LessThan
                            exactProbability = MannWhitneyResult.ExactProb.Lower
                        Case _AlternativeHypo.GreaterThan
                            exactProbability = MannWhitneyResult.ExactProb.Upper
                    End Select
                    ControlItems(4) = ListSamples.FormatNumberValue(exactProbability, ValueFormat)
                    ' The comparison is inclusive: exactProbability 0.05 with ResidualValue 0.05
                    ' selects string 202321.
                    If exactProbability <= ResidualValue Then
                        ControlItems(5) = StringTable.ReadString(202321)
                    Else
                        ControlItems(5) = StringTable.ReadString(202328)
                    End If
                Else
                    ControlItems(4) = ""
                    ' This sentinel is tested again when the definition text is built, to drop the
                    ' exact paragraph.
                    exactProbability = -1.7E+308
                End If
                AutoReportModule.AppendValues(ControlItems(2), 0, ControlItems(1), 0, ControlItems(3), 0, ControlItems(4), 0, ControlItems(5), 0, HeTestOptions, "", 0)
            End If
            If Margin <> 0 Then
                ControlItems(1) = hypothesisText
                ControlItems(2) = StringTable.ReadString(761121)
                ' Cell 3 is written only inside this Select. An AlternativeHypothesis outside the
                ' three cases leaves the previous row's cell 3 in place and zProbability at 0.
                Select Case AlternativeHypothesis
                    Case _AlternativeHypo.NotEqual
                        zProbability = MannWhitneyResult.ZProb.Both
                        ' Z is formatted the same way in all three branches; only the probability
                        ' taken from ZProb differs.
                        ControlItems(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, CoordinateFormat)
                    Case _AlternativeHypo.LessThan
                        zProbability = MannWhitneyResult.ZProb.Lower
                        ControlItems(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, CoordinateFormat)
                    Case _AlternativeHypo.GreaterThan
                        zProbability = MannWhitneyResult.ZProb.Upper
                        ControlItems(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, CoordinateFormat)
                End Select
                ControlItems(4) = ListSamples.FormatNumberValue(zProbability, ValueFormat)
                If zProbability <= ResidualValue Then
                    ControlItems(5) = StringTable.ReadString(202321)
                Else
                    ControlItems(5) = StringTable.ReadString(202328)
                End If
                AutoReportModule.AppendValues(ControlItems(2), 0, ControlItems(1), 0, ControlItems(3), 0, ControlItems(4), 0, ControlItems(5), 0, HeTestOptions, "", 0)
            End If
            If Padding <> 0 Then
                ControlItems(1) = hypothesisText
                ControlItems(2) = StringTable.ReadString(999522)
                Select Case AlternativeHypothesis
                    Case _AlternativeHypo.NotEqual
                        zccProbability = MannWhitneyResult.zProbcc.Both
                        ' For NotEqual, zcc.Both is shown with Z's sign. For example, Z = -2.1
                        ' with zcc.Both = 1.9 prints -1.9. Lower and Upper are shown as stored.
                        If MannWhitneyResult.Z < 0 Then
                            ControlItems(3) = ListSamples.FormatNumberValue(-MannWhitneyResult.zcc.Both, CoordinateFormat)
                        Else
                            ControlItems(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Both, CoordinateFormat)
                        End If
                    Case _AlternativeHypo.LessThan
                        zccProbability = MannWhitneyResult.zProbcc.Lower
                        ControlItems(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Lower, CoordinateFormat)
                    Case _AlternativeHypo.GreaterThan
                        zccProbability = MannWhitneyResult.zProbcc.Upper
                        ControlItems(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Upper, CoordinateFormat)
                End Select
                ControlItems(4) = ListSamples.FormatNumberValue(zccProbability, ValueFormat)
                ' Uses the same inclusive test against ResidualValue as the other two rows, so all
                ' three rows choose between the same two strings.
                If zccProbability <= ResidualValue Then
                    ControlItems(5) = StringTable.ReadString(202321)
                Else
                    ControlItems(5) = StringTable.ReadString(202328)
                End If
                AutoReportModule.AppendValues(ControlItems(2), 0, ControlItems(1), 0, ControlItems(3), 0, ControlItems(4), 0, ControlItems(5), 0, HeTestOptions, "", 0)
            End If

            ' Footer.
            Select Case Revision
                Case 145
                    ' Both footers name Curves(2) before Curves(1); revisions 415 and 416 share
                    ' one footer.
                    AutoReportModule.AddFooterText(StringTable.ReadString(999571) & Curves(2).GroupName & StringTable.ReadString(295317) & Curves(1).GroupName & StringTable.ReadString(529692), 0, HeTestOptions, 0)
                Case 415, 416
                    AutoReportModule.AddFooterText(StringTable.ReadString(999799) & Curves(2).GroupName & StringTable.ReadString(999812) & Curves(1).GroupName & StringTable.ReadString(999833), 0, HeTestOptions, 0)
            End Select

            ' This note is added only when the exact row was enabled, even if ties left that row's
            ' probability blank.
            If ScaleFactor <> 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1000025), 0, HeTestOptions, 0)
            End If

            ' The definition text is built only when both groups have at least one summary value
            ' and ColumnWidth is nonzero. Because And is used, all three tests are evaluated.
            If Curves(1).Summary.Count > 0 And Curves(2).Summary.Count > 0 And ColumnWidth <> 0 Then
                ' _messageParts(1) starts as Nothing, and &= joins onto it as an empty string.
                ' Each enabled flag therefore adds two paragraphs, in the order exact, Z, zcc.
                _messageParts = New Object(1) {}

                ' The exact paragraphs are skipped when tie sets forced the sentinel value, even
                ' though ScaleFactor is nonzero.
                If ScaleFactor <> 0 And exactProbability <> -1.7E+308 Then
                    _messageParts(1) = StringTable.ReadString(1000227)
                    _messageParts(1) &= StringTable.ReadString(1000549)
                End If
                If Margin <> 0 Then
                    _messageParts(1) &= StringTable.ReadString(1000670)
                    _messageParts(1) &= StringTable.ReadString(1001048)
                End If
                If Padding <> 0 Then
                    _messageParts(1) &= StringTable.ReadString(1001169)
                    _messageParts(1) &= StringTable.ReadString(1001601)
                End If
                ' These three paragraphs are always appended, so the text is never empty even when
                ' all flags are zero.
                _messageParts(1) &= StringTable.ReadString(1001726)
                _messageParts(1) &= StringTable.ReadString(1001908)
                _messageParts(1) &= StringTable.ReadString(1002220)
                ' Each ReplaceWithFallback call passes the text, a token, a value and a fallback.
                ' Only the two count calls and the exact-probability call pass a non-empty
                ' fallback.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), Curves(1).Summary.Count, StringTable.ReadString(5922))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), Curves(2).Summary.Count, StringTable.ReadString(5922))
                ' StartSample.AbsDelta below ResidualValue selects text 997912; equal or above
                ' selects 997919.
                If StartSample.AbsDelta < ResidualValue Then
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(564964), StringTable.ReadString(997912), "")
                Else
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(564964), StringTable.ReadString(997919), "")
                End If
                Select Case AlternativeHypothesis
                    Case _AlternativeHypo.NotEqual
                        ' NotEqual has its own wording, and LessThan and GreaterThan share one
                        ' through Case Else.
                        _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997934), StringTable.ReadString(997949), "")
                    Case Else
                        _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997934), StringTable.ReadString(997968), "")
                End Select
                ' exactProbability is still 0 when ScaleFactor is 0, or the sentinel when ties
                ' were found. It is formatted in every case, with fallback 388180 passed.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1002243), ListSamples.FormatNumberValue(exactProbability, ValueFormat), StringTable.ReadString(388180))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1002252), ListSamples.FormatNumberValue(zProbability, ValueFormat), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1002261), ListSamples.FormatNumberValue(zccProbability, ValueFormat), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997987), Curves(1).GroupName & StringTable.ReadString(244237) & Curves(2).GroupName, "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997996), Curves(2).GroupName & StringTable.ReadString(244237) & Curves(1).GroupName, "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567144), Curves(1).GroupName, "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(230843), Curves(2).GroupName, "")
                ' The rank sums are crossed as in the first table: SumRanks(2) fills token 567056
                ' and SumRanks(1) fills token 567065.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567056), MannWhitneyResult.SumRanks(2), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567065), MannWhitneyResult.SumRanks(1), "")
                ' The definition text is added before the block is closed, so it stays inside the
                ' keep-together block.
                AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            ' Closes the block opened by BeginBlock, using the same spacing values.
            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.EndBlock, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        Else
            ' When the flag sum is zero, no second table is written and only a single Default2
            ' layout call is made.
            AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

#End Region

End Class
End Namespace
