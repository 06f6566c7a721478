' Writes the report body into the notes box and the report tables, using values already stored in
' _analysis. It first builds the alpha and decision texts on _analysis. It then writes up to five
' blocks in a fixed order, each gated by its own value: a plot group, a three-row table, a
' difference-and-limits table, a test table, and a closing plot group. Every table block follows
' the same call order: title, section list, heading rows, value rows, then layout. _stainType,
' _rulerCount, _sectionLists and _panelData are shared fields, so their state carries from one
' block to the next.
Namespace Reporting
    Partial Friend NotInheritable Class BlandAltmanReport

        Private Sub WriteReport()
            ' Appends the _sectionNotes entry at index 5 to the notes box before any block is
            ' written.
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _sectionNotes(5))

            ' Both texts are built before any block because DecisionStr is printed in the test
            ' block further down. Each wraps a number between a leading text and the same closing
            ' text, using the same format string.
            _analysis.AlphaStr = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_analysis.Alpha, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _analysis.DecisionStr = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_analysis.AlphaAssumptions, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' Skipped when NumPlots1 is zero or negative; PictureSizeFlag and FirstSectionTitle
            ' are set on _stainType before SyncState receives it.
            If _analysis.NumPlots1 > 0 Then
                _stainType.PictureSizeFlag = 9
                _stainType.FirstSectionTitle = 1
                AutoReportModule.SyncState(_analysis.NumPlots1, StringTable.ReadString(64275), 2, 79, 1, _analysis.WmfName1, _rulerCount, _sectionNotes, _rulers, _sectionLists, _stainType)
            End If

            ' Any nonzero _marginBottom, negative included, writes this block.
            If _marginBottom <> 0 Then
                ApplyTitle(9)
                _stainType.FirstSectionTitle = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _stainType)
                AutoReportModule.WriteSectionList(71, 65, _rulerCount, _sectionLists)
                Dim CL1String, CL2String As String

                ' The two heading texts share the CLAlphaStr prefix and differ only by their
                ' suffix.
                CL1String = _analysis.CLAlphaStr & StringTable.ReadString(837547)
                CL2String = _analysis.CLAlphaStr & StringTable.ReadString(837558)
                ' Writes two heading rows of six columns each, passing 0 after every column. The
                ' second row repeats the same text in its last two columns.
                AutoReportModule.Invoke(StringTable.ReadString(939357), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(919226), 0, CL1String, 0, CL2String, 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(823786), 0, _stainType)

                ' ReDim without Preserve gives a fresh array indexed 0 to 6. Index 0 stays unused,
                ' and slots 1 to 6 hold the label, then the N, Mean, StdDev, LCL and UCL values,
                ' matching the six heading columns. Counts use their own format string, StdDev
                ' uses _yLabel, and Mean, LCL and UCL all use _title, so the bounds print in the
                ' mean's format.
                ReDim _panelData(6)
                _panelData(1) = _analysis.VarName1
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.M1.N, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.M1.Mean, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.M1.StdDev, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.M1.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.M1.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ' Same six-slot layout for the second variable; the new ReDim drops the first
                ' row's strings before they are replaced.
                ReDim _panelData(6)
                _panelData(1) = _analysis.VarName2
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.M2.N, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.M2.Mean, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.M2.StdDev, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.M2.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.M2.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ' The third row takes a fixed label from the string table instead of a variable
                ' name and reads _analysis.Diff.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(834020)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.Diff.N, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.Diff.Mean, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.Diff.StdDev, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.Diff.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.Diff.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ' Adds four lines under the table: a fixed text, a second fixed text, Corr
                ' formatted after a leading text, then the second fixed text again.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(939374), 0, _stainType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _stainType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(939409) & ListSamples.FormatNumberValue(_analysis.Corr, StringTable.ReadString(917563)), 0, _stainType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _stainType, 0)
                ' Each of the three table blocks ends with this same layout call and identical
                ' arguments, so changing one makes that block differ from the other two.
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Any nonzero _marginRight writes the difference-and-limits block.
            If _marginRight <> 0 Then
                ApplyTitle(8)
                ' This block stores its section index in the field rather than passing a literal
                ' as the other blocks do, so 63 stays in _sectionIndex afterwards.
                _sectionIndex = 63
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(939462) & _analysis.VarName1 & StringTable.ReadString(457931) & _analysis.VarName2, 0, _stainType)
                ' LmtMultiplier is converted with ToString, not FormatNumberValue, so it prints
                ' with the default conversion rather than a table format string.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(939575) & _analysis.Agr.LmtMultiplier.ToString() & StringTable.ReadString(939634), 0, _stainType, 3)
                ' Overwrites the AlphaStr built at the top with a new leading text and no closing
                ' text; nothing later in this method reads it.
                _analysis.AlphaStr = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_analysis.Alpha, StringTable.ReadString(293613))
                AutoReportModule.WriteSectionList(78, _sectionIndex, _rulerCount, _sectionLists)
                Dim CL3String, CL4String As String

                CL3String = _analysis.CLAlphaStr & StringTable.ReadString(837547)
                CL4String = _analysis.CLAlphaStr & StringTable.ReadString(837558)
                AutoReportModule.Invoke(StringTable.ReadString(939687), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(919226), 0, CL3String, 0, CL4String, 0, _stainType)
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(939706), 0, StringTable.ReadString(939706), 0, _stainType)

                ' The difference row reuses the Diff values from the earlier block, but under a
                ' different label.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(939723)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.Diff.N, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.Diff.Mean, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.Diff.StdDev, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.Diff.LCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.Diff.UCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ' The two limit rows share SampleSize and SDLimit. Only the limit value and its
                ' LCL and UCL differ, with the lower limit row written first and the upper second.
                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(939758)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.Agr.SampleSize, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.Agr.LowLimit, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.Agr.SDLimit, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.Agr.LowLimitLCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.Agr.LowLimitUCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                ReDim _panelData(6)
                _panelData(1) = StringTable.ReadString(939807)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.Agr.SampleSize, StringTable.ReadString(5922))
                _panelData(3) = ListSamples.FormatNumberValue(_analysis.Agr.UpLimit, _title)
                _panelData(4) = ListSamples.FormatNumberValue(_analysis.Agr.SDLimit, _yLabel)
                _panelData(5) = ListSamples.FormatNumberValue(_analysis.Agr.UpLimitLCL, _title)
                _panelData(6) = ListSamples.FormatNumberValue(_analysis.Agr.UpLimitUCL, _title)
                AutoReportModule.AppendValues(_panelData(1), 0, _panelData(2), 0, _panelData(3), 0, _panelData(4), 0, _panelData(5), 0, _panelData(6), 0, _stainType, "", 0)

                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Any nonzero _marginLeft writes the test block.
            If _marginLeft <> 0 Then
                ApplyTitle(10)
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(939856), 0, _stainType)
                AutoReportModule.WriteSectionList(76, 67, _rulerCount, _sectionLists)
                AutoReportModule.WriteBlankLine(_stainType)
                ' This heading row has four columns instead of six, and its last column is the
                ' DecisionStr built at the top of the method.
                AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(870809), 0, _analysis.DecisionStr, 0, _stainType)
                ' Receives the test value, its probability and AlphaAssumptions together with
                ' _selectedIndex, which the Choose call below reads.
                MultiGroupAnalysis.ClassifyBound(_analysis.SWilkValue, _analysis.SWilkProb, _cachedState, _selectedItem, _analysis.AlphaAssumptions, _selectedIndex)

                ' Only two slots are filled here, the test value and its probability, each with
                ' its own format string.
                ReDim _panelData(2)
                _panelData(1) = ListSamples.FormatNumberValue(_analysis.SWilkValue, _unitLabel)
                _panelData(2) = ListSamples.FormatNumberValue(_analysis.SWilkProb, _xLabel)
                ' Choose is 1-based: 1 gives an empty note, 2 and 3 pick one of two table texts,
                ' and any other value makes Choose return Nothing. The two numbers pass
                ' ValuePrecision where every other row passes 0.
                AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _panelData(1), ValuePrecision, _panelData(2), ValuePrecision, Choose(_selectedIndex, "", StringTable.ReadString(822551), StringTable.ReadString(822504)), 0, _stainType, "", 0)
                ' Changes justification after the row is added and before the layout call, and
                ' only for the column at index 4.
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _stainType)
                AutoReportModule.ApplyKeepTogetherLayout(_stainType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Uses NumPlots and WmfName instead of the fields ending in 1, and resets
            ' PictureSizeFlag to 0 so the 9 set for the first plot group does not carry over.
            If _analysis.NumPlots > 0 Then
                _stainType.FirstSectionTitle = 1
                _stainType.PictureSizeFlag = 0
                AutoReportModule.SyncState(_analysis.NumPlots, StringTable.ReadString(939943), 2, 79, 1, _analysis.WmfName, _rulerCount, _sectionNotes, _rulers, _sectionLists, _stainType)
            End If
        End Sub
    End Class
End Namespace
