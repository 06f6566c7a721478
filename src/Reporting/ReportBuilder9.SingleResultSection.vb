' Builds one report section for a two-curve test result and writes it through AutoReportModule. It
' sets the tab layout on `_rulers(4)`, then writes the title and header rows chosen by `Revision`.
' It fills `ControlItems` slots 1 to 7 from `StartSample`, `TailProbability` and
' `AlternativeHypothesis` and appends them as one row. When both curves have summary data, it also
' builds a paragraph in `_messageParts(1)` by placeholder substitution. The section then closes
' with a keep-together layout call. `ControlItems` and `_messageParts` are class-level state that
' this method re-dimensions and overwrites on each run.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder9

        Private Sub BuildReport5()

            ' Seven tab positions follow the count 7L, then seven more per-column values; this
            ' matches the seven cells appended as one row below.
            Call AutoReportModule.SetTabs(_rulers(4), 7L, 0.5, 2.3, 3.2, 4.1, 4.7, 5.6, 5.9, 0, 1, 1, 1, 1, 1, 0)
            Call AutoReportModule.ApplyRulerJustifications(_rulers(4), HeTestOptions)

            ' Only revisions 145, 415 and 416 get a title line; any other revision, including 417,
            ' writes no title here.
            Select Case Revision
                Case 145
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(637737), 0, HeTestOptions)
                Case 415
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(996905), 0, HeTestOptions)
                Case 416
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(996958), 0, HeTestOptions)
            End Select

            ' Revisions 415 and 416 write an extra leading header row that fills only the seventh
            ' column. In every case the last header row ends with `FileName` in the seventh
            ' column. Revisions not listed write no header rows.
            Select Case Revision
                Case 145
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, HeTestOptions)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
                Case 415
                    Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, HeTestOptions)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993054), 0, HeTestOptions)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
                Case 416
                    Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, HeTestOptions)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993288), 0, HeTestOptions)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
                Case 417
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, HeTestOptions)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, FileName, 0, HeTestOptions)
            End Select

            ' ReDim without Preserve clears every slot, so nothing from an earlier call carries
            ' over. Indices 0 to 8 exist, but only 1 to 7 are filled and used.
            ReDim ControlItems(8)

            ' Builds the first-column label from both curve names and the tail probability.
            ' Revision 145 handles all three hypotheses and shows the signed value. For 415 and
            ' 416 with `NotEqual`, and for any other revision, `ControlItems(1)` stays Nothing.
            Select Case Revision
                Case 145
                    Select Case AlternativeHypothesis
                        Case ZENDEZO.Enums._AlternativeHypo.NotEqual
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(994204) & Curves(1).Name & StringTable.ReadString(997030) & Format(TailProbability, "")
                        Case ZENDEZO.Enums._AlternativeHypo.LessThan
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(994204) & Curves(1).Name & StringTable.ReadString(997037) & Format(TailProbability, "")
                        Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(994204) & Curves(1).Name & StringTable.ReadString(306230) & Format(TailProbability, "")
                    End Select
                Case 415
                    Select Case AlternativeHypothesis
                        Case ZENDEZO.Enums._AlternativeHypo.LessThan
                            ' `Math.Abs` drops the sign here, so a tail value of -0.02 is shown as
                            ' 0.02.
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(997044) & Curves(1).Name & StringTable.ReadString(293499) & Format(Math.Abs(TailProbability), "")
                        Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(997053) & Curves(1).Name & StringTable.ReadString(1753) & Format(Math.Abs(TailProbability), "")
                    End Select
                Case 416
                    Select Case AlternativeHypothesis
                        Case ZENDEZO.Enums._AlternativeHypo.LessThan
                            ' Same pattern as revision 415, but the trailing string IDs for
                            ' `LessThan` and `GreaterThan` are swapped.
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(997044) & Curves(1).Name & StringTable.ReadString(1753) & Format(Math.Abs(TailProbability), "")
                        Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                            ControlItems(1) = StringTable.ReadString(997027) & Curves(2).Name & StringTable.ReadString(997053) & Curves(1).Name & StringTable.ReadString(293499) & Format(Math.Abs(TailProbability), "")
                    End Select
            End Select

            ControlItems(2) = ListSamples.FormatNumberValue(StartSample.Statistic, NumberFormat)
            ControlItems(3) = ListSamples.FormatNumberValue(StartSample.Divisions, DepthFormat)
            ControlItems(4) = ListSamples.FormatNumberValue(StartSample.ZValue, CoordinateFormat)
            ' Unlike its neighbours, the median is formatted with `Format` and an empty pattern
            ' rather than through `FormatNumberValue` and a class format field.
            ControlItems(5) = Format(StartSample.MedianValue, "")
            ControlItems(6) = ListSamples.FormatNumberValue(StartSample.AbsDelta, ValueFormat)
            ' Picks one of two fixed strings from the same comparison used for the paragraph
            ' below, so row and text agree. For example, `AbsDelta` 0.03 against `ResidualValue`
            ' 0.05 takes the first string, and 0.05 against 0.05 takes the second.
            ControlItems(7) = If(StartSample.AbsDelta < ResidualValue, StringTable.ReadString(202321), StringTable.ReadString(202328))

            ' The label cell is passed flag 0, and the six value cells use `DefaultFlag`.
            Call AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, ControlItems(3), DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

            ' VB `And` does not short-circuit, so both `Summary` objects are read even when the
            ' first count is zero. The paragraph is built only when both counts are positive and
            ' `ColumnWidth` is nonzero.
            If Curves(1).Summary.Count > 0 And Curves(2).Summary.Count > 0 And Not (ColumnWidth = 0) Then
                ' Discards any earlier message text; only index 1 is used.
                ReDim _messageParts(1)
                _messageParts(1) = StringTable.ReadString(997062)
                _messageParts(1) &= StringTable.ReadString(997294)
                _messageParts(1) &= StringTable.ReadString(997454)
                _messageParts(1) &= StringTable.ReadString(997596)
                _messageParts(1) &= StringTable.ReadString(997780) & Curves(2).Name & StringTable.ReadString(994204) & Curves(1).Name & StringTable.ReadString(997865)

                ' Substitutes the summary counts as text, for example a count of 12 becomes "12".
                ' Only these two count replacements pass a non-empty fourth argument.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Summary.Count), StringTable.ReadString(5922))
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Summary.Count), StringTable.ReadString(5922))

                ' Uses the same threshold test as `ControlItems(7)`, so the wording matches the
                ' row value.
                If StartSample.AbsDelta < ResidualValue Then
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(564964), StringTable.ReadString(997912), "")
                Else
                    _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(564964), StringTable.ReadString(997919), "")
                End If

                ' `NotEqual` gets one wording, and every other hypothesis shares the second.
                Select Case AlternativeHypothesis
                    Case ZENDEZO.Enums._AlternativeHypo.NotEqual
                        _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997934), StringTable.ReadString(997949), "")
                    Case Else
                        _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997934), StringTable.ReadString(997968), "")
                End Select

                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567116), ListSamples.FormatNumberValue(StartSample.AbsDelta, ValueFormat), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
                ' The combined-name placeholders are replaced before the single-name ones on the
                ' next lines.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997987), Curves(1).Name & Curves(2).Name, "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997996), Curves(2).Name & Curves(1).Name, "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567144), Curves(1).Name, "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(230843), Curves(2).Name, "")
                ' Averages the means across opposite cells of the two curves. For example, 10 and
                ' 14 give 12, formatted with `NumberFormat`.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567056), ListSamples.FormatNumberValue((Curves(1).Cells(1).Mean + Curves(2).Cells(2).Mean) / 2, NumberFormat), "")
                ' Pairs the other two cells, cell 2 of curve 1 with cell 1 of curve 2.
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567065), ListSamples.FormatNumberValue((Curves(1).Cells(2).Mean + Curves(2).Cells(1).Mean) / 2, NumberFormat), "")
                _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(998005), ListSamples.FormatNumberValue(StartSample.Statistic, NumberFormat), "")

                ' The fully substituted text is added as definition text only inside this branch.
                Call AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            ' Runs whether or not the paragraph was added, closing the section with fixed margin
            ' and spacing values.
            Call AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
