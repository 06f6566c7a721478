' Builds the body of a report from the results held in _analysis, adding sections in a fixed
' order: an optional first plot group, a table of variable names, a summary table for X, Y and D,
' a single-row table for D.BC, one of two limit tables chosen by LoaCiType, and an optional second
' plot group. Each table follows the same sequence of AutoReportModule calls: SetReportTitleOnly,
' optionally WriteSectionList, Invoke heading rows, AppendValues data rows, and finally
' ApplyKeepTogetherLayout. All these calls share _stainType, _rulerCount and _sectionLists, so any
' setting written to _stainType by one section carries into later ones unless it is reset. Row
' cells are staged in _panelData, which is re-dimensioned before each group of rows.
Namespace Reporting

    Friend NotInheritable Partial Class BlandAltmanReport

        Private Sub FillReportSections()

            ' Each title and heading local is assigned only inside its own conditional block and
            ' used only there, so none carries a value from one block to the next.
            Dim ColumnHeading1A, SectionTitle1, ColumnHeading1B, ColumnHeading2A, SectionTitle2, ColumnHeading2B, ColumnHeading3A, SectionTitle3, ColumnHeading3B As String

            ' The notes box receives _sectionNotes(5) first, before any section is built and
            ' whichever blocks below run.
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _sectionNotes(5))

            ' AlphaStr and DecisionStr are each built as prefix, number and suffix, with Alpha and
            ' AlphaAssumptions formatted by the same format string. Any _marginRight block below
            ' overwrites AlphaStr, so its final value depends on which blocks ran.
            _analysis.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_analysis.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _analysis.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_analysis.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            ' The first plot group is skipped when NumPlots1 is zero or negative. PictureSizeFlag
            ' and FirstSectionTitle are set before SyncState because _stainType is passed in and
            ' carries these settings.
            If _analysis.NumPlots1 > 0 Then
                _stainType.PictureSizeFlag = 9
                _stainType.FirstSectionTitle = 1
                AutoReportModule.SyncState(_analysis.NumPlots1, StringTable.ReadString(64275), 2, 79, 1, _analysis.WmfName1, _rulerCount, _sectionNotes, _rulers, _sectionLists, _stainType)
            End If

            ' Or combines the two fields, so this table appears when either one is nonzero. With
            ' _marginBottom = 0 and _marginRight = 2 the expression is 2 and the block runs; it is
            ' skipped only when both are 0.
            If (_marginBottom Or _marginRight) <> 0 Then
                ApplyTitle(9)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(940006), 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(826040), 0, StringTable.ReadString(145225), 0, _stainType)
                ReDim _panelData(8)
                ' Two rows pair a label with VarName1 and VarName2. The empty string and zero
                ' trailing arguments are passed the same way in every AppendValues call here.
                AutoReportModule.AppendValues(StringTable.ReadString(28406), 0, _analysis.VarName1, 0, _stainType, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(20632), 0, _analysis.VarName2, 0, _stainType, "", 0)
                ' This table closes with Left alignment, while every later table passes Center;
                ' the remaining numeric arguments are the same in all five layout calls.
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Summary table with one row each for X, Y and D, under a title and a section list
            ' written with 71 and 65.
            If _marginBottom <> 0 Then
                ApplyTitle(9)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _stainType)
                ' WriteSectionList receives the same _rulerCount and _sectionLists objects that
                ' SyncState gets, so tables and plot groups use shared lists.
                AutoReportModule.WriteSectionList(71, 65, _rulerCount, _sectionLists)
                AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940058), 0, StringTable.ReadString(940091), 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(940122), 0, StringTable.ReadString(868294), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940137), 0, StringTable.ReadString(940170), 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(940201), 0, StringTable.ReadString(940216), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940239), 0, StringTable.ReadString(940272), 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(826040), 0, StringTable.ReadString(940303), 0, StringTable.ReadString(940318), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(940341), 0, StringTable.ReadString(940372), 0, _stainType)

                ' ReDim without Preserve empties all nine slots, so no value from a previous row
                ' leaks in. Slots 0 and 5 stay empty and are never passed, and slot 7 is filled
                ' before slot 6 but passed after it.
                ReDim _panelData(8)
                _panelData(1) = StringTable.ReadString(28406)
                ' Counts share one string-table format, the mean uses _title as its format, and
                ' the two mean-square values use _yLabel.
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.X.Count, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.X.Nobs, StringTable.ReadString(5922))
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.X.MeanOfMeans, _title)
                _panelData(7) = ListSamples.FormatNumberValue(_analysis.X.MSSR, _yLabel)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.X.MSSIa, _yLabel)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(6), 0, _panelData(7), 0, _stainType, "", 0)

                ' The Y row has the same cells and formats as the X row, taken from _analysis.Y.
                ReDim _panelData(8)
                _panelData(1) = StringTable.ReadString(20632)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.Y.Count, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.Y.Nobs, StringTable.ReadString(5922))
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.Y.MeanOfMeans, _title)
                _panelData(7) = ListSamples.FormatNumberValue(_analysis.Y.MSSR, _yLabel)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.Y.MSSIa, _yLabel)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(6), 0, _panelData(7), 0, _stainType, "", 0)

                ' The D row has no MSSR cell, so AppendValues gets five values instead of six. Its
                ' Nobs cell is the sum of the X and Y totals, for example 24 + 24 gives 48, while
                ' its Count comes from D itself.
                ReDim _panelData(8)
                _panelData(1) = StringTable.ReadString(834020)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.D.Count, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.X.Nobs + _analysis.Y.Nobs, StringTable.ReadString(5922))
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.D.MeanOfMeans, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.D.MSSIa, _yLabel)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(6), 0, _stainType, "", 0)

                ' The correlation is added as footer text after the three rows and before the
                ' layout call, so it is laid out with this table.
                AutoReportModule.AddFooterText(StringTable.ReadString(940403) & ListSamples.FormatNumberValue(_analysis.Corr, StringTable.ReadString(917563)), 0, _stainType, 0)
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' This single-row table depends only on _marginRight. _sectionIndex is set to 63
            ' before WriteSectionList reads it, and the two LoaCiType blocks below repeat the same
            ' setup.
            If _marginRight <> 0 Then
                ApplyTitle(8)
                _sectionIndex = 63
                SectionTitle1 = StringTable.ReadString(940508)
                AutoReportModule.SetReportTitleOnly(SectionTitle1, 0, _stainType)
                ' AlphaStr is rebuilt here with a different prefix and without the suffix added at
                ' the top, which replaces the earlier value.
                _analysis.AlphaStr = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_analysis.Alpha, StringTable.ReadString(293613))
                AutoReportModule.WriteSectionList(78, _sectionIndex, _rulerCount, _sectionLists)
                ' Both interval headings start with CLAlphaStr. This method reads that value but
                ' never sets it, so it must already hold its text.
                ColumnHeading1A = _analysis.CLAlphaStr & StringTable.ReadString(837547)
                ColumnHeading1B = _analysis.CLAlphaStr & StringTable.ReadString(837558)
                AutoReportModule.Invoke(StringTable.ReadString(939687), 0, StringTable.ReadString(940122), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940621), 0, ColumnHeading1A, 0, ColumnHeading1B, 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(940201), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(823786), 0, _stainType)

                ' Six slots hold this row: a label, NumSubjects as the count, then the value, SD
                ' and lower and upper limits of D.BC.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(9252)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.NumSubjects, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.D.BC.Value, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.D.BC.SD, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.D.BC.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.D.BC.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' The comparison yields a Boolean, and And combines it with _marginRight, so the block
            ' runs only when _marginRight is nonzero and LoaCiType is 0. With _marginRight = 1 and
            ' LoaCiType = 0 the result is nonzero; with LoaCiType = 1 it is 0. This block and the
            ' next can never both run, and neither runs for any other LoaCiType.
            If (_marginRight And (_analysis.LoaCiType = 0)) <> 0 Then
                ApplyTitle(8)
                _sectionIndex = 63
                SectionTitle2 = StringTable.ReadString(940642)
                AutoReportModule.SetReportTitleOnly(SectionTitle2, 0, _stainType)
                _analysis.AlphaStr = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_analysis.Alpha, StringTable.ReadString(293613))
                AutoReportModule.WriteSectionList(78, _sectionIndex, _rulerCount, _sectionLists)
                ColumnHeading2A = _analysis.CLAlphaStr & StringTable.ReadString(837547)
                ColumnHeading2B = _analysis.CLAlphaStr & StringTable.ReadString(837558)
                AutoReportModule.Invoke(StringTable.ReadString(940757), 0, StringTable.ReadString(940122), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940621), 0, ColumnHeading2A, 0, ColumnHeading2B, 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(940776), 0, StringTable.ReadString(940201), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(939706), 0, StringTable.ReadString(939706), 0, _stainType)

                ' In the lower-limit row, the value and SD come from LoA_Lower, the interval cells
                ' come from D.B.L6 and D.B.U6, and the count is D.Count.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(85551)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.D.Count, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.D.LoA_Lower.Value, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.D.LoA_Lower.SD, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.D.B.L6, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.D.B.U6, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ' The upper-limit row mirrors the lower one and takes its interval from D.B.L7 and
                ' D.B.U7.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(85614)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.D.Count, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.D.LoA_Upper.Value, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.D.LoA_Upper.SD, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.D.B.L7, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.D.B.U7, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' This block uses the same gating as the previous one, but for LoaCiType = 1. Its
            ' headings are identical, and only the row contents differ.
            If (_marginRight And (_analysis.LoaCiType = 1)) <> 0 Then
                ApplyTitle(8)
                _sectionIndex = 63
                ' This is the only table block that resets FirstSectionTitle to 1; the other table
                ' blocks keep whatever value _stainType already holds.
                _stainType.FirstSectionTitle = 1
                SectionTitle3 = StringTable.ReadString(940795)
                AutoReportModule.SetReportTitleOnly(SectionTitle3, 0, _stainType)
                _analysis.AlphaStr = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_analysis.Alpha, StringTable.ReadString(293613))
                AutoReportModule.WriteSectionList(78, _sectionIndex, _rulerCount, _sectionLists)
                ColumnHeading3A = _analysis.CLAlphaStr & StringTable.ReadString(837547)
                ColumnHeading3B = _analysis.CLAlphaStr & StringTable.ReadString(837558)
                AutoReportModule.Invoke(StringTable.ReadString(940757), 0, StringTable.ReadString(940122), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940621), 0, ColumnHeading3A, 0, ColumnHeading3B, 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(940776), 0, StringTable.ReadString(940201), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(939706), 0, StringTable.ReadString(939706), 0, _stainType)

                ' Here both limit rows use NumSubjects as the count and take their interval cells
                ' from the LCL and UCL of LoA_Lower and LoA_Upper themselves.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(85551)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.NumSubjects, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.D.LoA_Lower.Value, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.D.LoA_Lower.SD, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.D.LoA_Lower.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.D.LoA_Lower.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(85614)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.NumSubjects, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.D.LoA_Upper.Value, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.D.LoA_Upper.SD, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.D.LoA_Upper.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.D.LoA_Upper.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' The second plot group comes last. FirstSectionTitle and PictureSizeFlag are reset on
            ' the shared _stainType so that values left by earlier sections, including the 9 set
            ' for the first plot group, do not reach this SyncState call.
            If _analysis.NumPlots > 0 Then
                _stainType.FirstSectionTitle = 1
                _stainType.PictureSizeFlag = 0
                AutoReportModule.SyncState(_analysis.NumPlots, StringTable.ReadString(939943), 2, 79, 1, _analysis.WmfName, _rulerCount, _sectionNotes, _rulers, _sectionLists, _stainType)
            End If

        End Sub

    End Class

End Namespace
