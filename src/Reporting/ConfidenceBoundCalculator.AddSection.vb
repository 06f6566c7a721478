' Writes one results section of a report for the procedure selected by CnstNo, sending titles,
' header rows and formatted value rows through AutoReportModule with the shared HeadingSetting.
' The method first sets sheet and heading state and picks per-procedure label strings. In
' bioequivalence mode it also builds extra title text. After that, each output block runs only
' when its own guard member is nonzero, and every block follows the same order: set the block
' title, write the header rows, fill ValueRow, append it, then end with the same
' ApplyKeepTogetherLayout call. Bound values come either from class members directly or, in the
' later blocks, from MultiGroupAnalysis.ClassifyBound after Do_EP_LowerUpper_Bioeq2 has run.
Namespace Reporting
	Partial Friend NotInheritable Class ConfidenceBoundCalculator

		''' <summary>
		''' CnstNo selects the heading title through GlobalSettings.ProcedureEntries(CnstNo), so it
		''' must be a valid index there. The values 57, 418, 419 and 420 get their own side strings,
		''' and only 420 gets the upper/lower/combined tables of the last Select; every other value
		''' falls to Case Else there. The method returns nothing: its result is what it appends to
		''' the report. Along the way it overwrites many class members, including ValueRow,
		''' PanelTitle, PanelSubtitle, the Label members, the CachedValue members and the index
		''' members passed to ClassifyBound.
		''' </summary>
		Private Sub AddSection(ByVal CnstNo As Integer)

			' LineWeight is passed with every cell in the first five blocks, so resetting it here
			' stops a weight left by earlier code from reaching this section's rows; the later
			' blocks pass a literal 0 instead.
			LineWeight = 0

			' These locals get no initial value. For a CnstNo other than 57, 418, 419 or 420, the
			' Select below assigns neither TestSideDescString nor SidesString1, so both stay
			' Nothing, which VB's & operator treats as an empty string when titles are joined.
			Dim TestSideDescString As String
			Dim Only2CrossoverTitle As String
			Dim SidesString1 As String
			Dim CrossoverTitleLine2 As String
			' CrossoverTitleLine2 is appended to the titles of the five summary blocks, while
			' CrossoverTitleLine2Expanded goes after SidesString1 on the titles of the blocks in
			' the final Select.
			Dim CrossoverTitleLine2Expanded As String

			' PanelSubtitle holds the confidence level as a percentage: with Alpha = 0.05 it
			' formats 100 * (1 - 0.05) = 95 using HeaderText. It is later placed between two table
			' strings in the first header row of the four interval blocks.
			PanelSubtitle = ListSamples.FormatNumberValue(100 * (1 - Alpha), HeaderText)

			' The sheet starts with 8 extra rows; the 418, 419 and 420 cases below each add 2
			' more, giving 10, while 57 and every other value keep 8.
			GlobalSettings.CurrentSheetFormat.ExtraRows = 8
			GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
			HeadingSetting.FirstSectionTitle = 1
			' The heading title is the procedure entry's title plus a fixed table suffix. It is
			' set before any block runs, so every AutoReportModule call below receives it through
			' HeadingSetting.
			HeadingSetting.Ptt.Title = GlobalSettings.ProcedureEntries(CnstNo).Title & StringTable.ReadString(922877)

			' Only the side description and the side text vary by procedure here. 57 and 420 share
			' the same side description string, and 57 alone sets SidesString1 to empty, so its
			' titles in the final Select carry no side text.
			Select Case CnstNo
				Case 57
					TestSideDescString = StringTable.ReadString(822485)
					SidesString1 = ""
				Case 418
					TestSideDescString = StringTable.ReadString(993054)
					SidesString1 = StringTable.ReadString(1299787)
					GlobalSettings.CurrentSheetFormat.ExtraRows = GlobalSettings.CurrentSheetFormat.ExtraRows + 2
				Case 419
					TestSideDescString = StringTable.ReadString(993288)
					SidesString1 = StringTable.ReadString(1299828)
					GlobalSettings.CurrentSheetFormat.ExtraRows = GlobalSettings.CurrentSheetFormat.ExtraRows + 2
				Case 420
					TestSideDescString = StringTable.ReadString(822485)
					SidesString1 = StringTable.ReadString(1299885)
					GlobalSettings.CurrentSheetFormat.ExtraRows = GlobalSettings.CurrentSheetFormat.ExtraRows + 2
			End Select

			' All three start empty so that, outside bioequivalence mode, the block titles get
			' nothing appended and SetTreeReportTitleAddText receives an empty extra title.
			CrossoverTitleLine2 = ""
			CrossoverTitleLine2Expanded = ""
			Only2CrossoverTitle = ""

			' In bioequivalence mode the second title line is a table string plus WeightLabel. For
			' CnstNo 57 the expanded variant is identical to it; for any other value the expanded
			' variant uses a different table string.
			If CurrentBoundMethod = BoundMethod.Bioequivalence Then
				CrossoverTitleLine2 = StringTable.ReadString(938334) & WeightLabel
				If CnstNo = 57 Then
					CrossoverTitleLine2Expanded = StringTable.ReadString(938334) & WeightLabel
				Else
					CrossoverTitleLine2Expanded = StringTable.ReadString(278327) & WeightLabel
				End If
				' Only2CrossoverTitle copies Line2b before Line3a and Line3b are changed, and it
				' is passed as the extra title text in every block. The third heading line then
				' gets a fixed label followed by SourceName.
				Only2CrossoverTitle = HeadingSetting.Ptt.Line2b
				HeadingSetting.Ptt.Line3a = StringTable.ReadString(1299984)
				HeadingSetting.Ptt.Line3b = SourceName
			End If

			' This is the first of five summary blocks, each written only when its guard member is
			' nonzero. This one has two three-cell header rows and a single row of event count,
			' trial count and proportion, with no interval.
			If PanelCount <> 0 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(616957) & CrossoverTitleLine2, Only2CrossoverTitle, 0, HeadingSetting)
				' Both header rows have three cells, matching the three value cells appended
				' below; each later block likewise keeps its header cell count equal to its row
				' cell count.
				AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(865845), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(1300015), 0, StringTable.ReadString(866066), 0, StringTable.ReadString(1300046), 0, HeadingSetting)
				' ReDim without Preserve discards the previous contents. Index 0 is never filled,
				' so the cells occupy indices 1 to 3.
				ReDim ValueRow(3)
				' Each cell uses its own format argument: ReportNote for the event count, a table
				' string for the trial count, and ReportTitle for proportions and bounds. These
				' pairings repeat in every block.
				ValueRow(1) = ListSamples.FormatNumberValue(EventCount, ReportNote)
				ValueRow(2) = ListSamples.FormatNumberValue(TrialCount, StringTable.ReadString(946188))
				ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
				' Every cell is passed with LineWeight, which was reset to 0 at the top of the
				' method.
				AutoReportModule.AppendValues(ValueRow(1), LineWeight, ValueRow(2), LineWeight, ValueRow(3), LineWeight, HeadingSetting, "", 0)
				' This same layout call, with identical arguments, ends every block in the method
				' after all of that block's rows are appended. A new block should end the same way
				' so its rows get the same layout.
				AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			End If

			' The blocks guarded by RowSpacing, ColumnSpacing and LeftMargin share one shape. Each
			' writes a confidence-level header row built from PanelSubtitle, then two six-cell
			' header rows. It then writes one row of event count, trial count, proportion,
			' CriticalZ, and a lower and upper bound.
			If RowSpacing <> 0 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1300075) & CrossoverTitleLine2, Only2CrossoverTitle, 0, HeadingSetting)
				' This header row passes four blank cells followed by the confidence-level label,
				' whose middle part is PanelSubtitle.
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(982811) & PanelSubtitle & StringTable.ReadString(1300136), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(1300015), 0, StringTable.ReadString(866066), 0, StringTable.ReadString(1300046), 0, StringTable.ReadString(1207406), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeadingSetting)
				ReDim ValueRow(6)
				ValueRow(1) = ListSamples.FormatNumberValue(EventCount, ReportNote)
				ValueRow(2) = ListSamples.FormatNumberValue(TrialCount, StringTable.ReadString(946188))
				ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
				' CriticalZ is formatted with UnitLabel rather than ReportTitle, unlike the other
				' numeric cells in the row.
				ValueRow(4) = ListSamples.FormatNumberValue(CriticalZ, UnitLabel)
				' This block reports ConstraintThree's bounds. The next two blocks differ from it
				' only in their title string and in reading ConstraintOne and ConstraintTwo.
				ValueRow(5) = ListSamples.FormatNumberValue(ConstraintThree.Lower, ReportTitle)
				ValueRow(6) = ListSamples.FormatNumberValue(ConstraintThree.Upper, ReportTitle)
				AutoReportModule.AppendValues(ValueRow(1), LineWeight, ValueRow(2), LineWeight, ValueRow(3), LineWeight, ValueRow(4), LineWeight, ValueRow(5), LineWeight, ValueRow(6), LineWeight, HeadingSetting, "", 0)
				AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			End If

			If ColumnSpacing <> 0 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1300161) & CrossoverTitleLine2, Only2CrossoverTitle, 0, HeadingSetting)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(982811) & PanelSubtitle & StringTable.ReadString(1300136), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(1300015), 0, StringTable.ReadString(866066), 0, StringTable.ReadString(1300046), 0, StringTable.ReadString(1207406), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeadingSetting)
				ReDim ValueRow(6)
				ValueRow(1) = ListSamples.FormatNumberValue(EventCount, ReportNote)
				ValueRow(2) = ListSamples.FormatNumberValue(TrialCount, StringTable.ReadString(946188))
				ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
				ValueRow(4) = ListSamples.FormatNumberValue(CriticalZ, UnitLabel)
				' Here ConstraintOne supplies both bounds; everything else matches the RowSpacing
				' block.
				ValueRow(5) = ListSamples.FormatNumberValue(ConstraintOne.Lower, ReportTitle)
				ValueRow(6) = ListSamples.FormatNumberValue(ConstraintOne.Upper, ReportTitle)
				AutoReportModule.AppendValues(ValueRow(1), LineWeight, ValueRow(2), LineWeight, ValueRow(3), LineWeight, ValueRow(4), LineWeight, ValueRow(5), LineWeight, ValueRow(6), LineWeight, HeadingSetting, "", 0)
				AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			End If

			If LeftMargin <> 0 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1300228) & CrossoverTitleLine2, Only2CrossoverTitle, 0, HeadingSetting)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(982811) & PanelSubtitle & StringTable.ReadString(1300136), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(1300015), 0, StringTable.ReadString(866066), 0, StringTable.ReadString(1300046), 0, StringTable.ReadString(1207406), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeadingSetting)
				ReDim ValueRow(6)
				ValueRow(1) = ListSamples.FormatNumberValue(EventCount, ReportNote)
				ValueRow(2) = ListSamples.FormatNumberValue(TrialCount, StringTable.ReadString(946188))
				ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
				ValueRow(4) = ListSamples.FormatNumberValue(CriticalZ, UnitLabel)
				' Here ConstraintTwo supplies both bounds.
				ValueRow(5) = ListSamples.FormatNumberValue(ConstraintTwo.Lower, ReportTitle)
				ValueRow(6) = ListSamples.FormatNumberValue(ConstraintTwo.Upper, ReportTitle)
				AutoReportModule.AppendValues(ValueRow(1), LineWeight, ValueRow(2), LineWeight, ValueRow(3), LineWeight, ValueRow(4), LineWeight, ValueRow(5), LineWeight, ValueRow(6), LineWeight, HeadingSetting, "", 0)
				AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			End If

			' The TopMargin block differs from the three before it in two ways. It applies the tab
			' stops in RulerItems(4) before any header row is written. Its third cell is
			' ConstraintFour.Value instead of Proportion, and its bounds also come from
			' ConstraintFour.
			If TopMargin <> 0 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1300349) & CrossoverTitleLine2, Only2CrossoverTitle, 0, HeadingSetting)
				AutoReportModule.ApplyTabsToParagraph(RulerItems(4), HeadingSetting)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(982811) & PanelSubtitle & StringTable.ReadString(1300136), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeadingSetting)
				AutoReportModule.Invoke(StringTable.ReadString(1300015), 0, StringTable.ReadString(866066), 0, StringTable.ReadString(1300046), 0, StringTable.ReadString(1207406), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeadingSetting)
				ReDim ValueRow(6)
				ValueRow(1) = ListSamples.FormatNumberValue(EventCount, ReportNote)
				ValueRow(2) = ListSamples.FormatNumberValue(TrialCount, StringTable.ReadString(946188))
				ValueRow(3) = ListSamples.FormatNumberValue(ConstraintFour.Value, ReportTitle)
				ValueRow(4) = ListSamples.FormatNumberValue(CriticalZ, UnitLabel)
				ValueRow(5) = ListSamples.FormatNumberValue(ConstraintFour.Lower, ReportTitle)
				ValueRow(6) = ListSamples.FormatNumberValue(ConstraintFour.Upper, ReportTitle)
				AutoReportModule.AppendValues(ValueRow(1), LineWeight, ValueRow(2), LineWeight, ValueRow(3), LineWeight, ValueRow(4), LineWeight, ValueRow(5), LineWeight, ValueRow(6), LineWeight, HeadingSetting, "", 0)
				AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			End If

			' PanelTitle is built once here and reused as the last cell of the second header row
			' in every block of the Select below, so it must be computed before that Select. It
			' shows ResultLowerLimit, formatted with HeaderText, between two table strings.
			PanelTitle = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(ResultLowerLimit, HeaderText) & StringTable.ReadString(244240)

			' CnstNo 420 gets tables with an upper-bound row, a lower-bound row and a combined
			' row. Every other CnstNo, including 57, 418 and 419, goes to Case Else, where
			' FontSize chooses which of three rows to print.
			Select Case CnstNo
				Case 420
					' In the 420 blocks, Do_EP_LowerUpper_Bioeq2 is always called with 1. It runs
					' after the block title is set and before the header rows and ClassifyBound
					' calls, so anything it sets is in place for them.
					If RightMargin <> 0 Then
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(728441) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(1, CnstNo)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' The first argument is the literal -1.7E+308, close to the most negative
						' finite Double, where the other 420 blocks pass a real member. The
						' CachedValue and index members passed here are read afterwards to build
						' the rows.
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, HypoFifteenLower.Lower, CachedValueA, CachedValueF, ResultLowerLimit, FactorIndex)
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, HypoEightLower.Upper, CachedValueA, CachedValueG, ResultLowerLimit, BreakIndex)
						' The combined row is classified against Math.Max of the two one-sided
						' bounds, so the larger one is used: for example, bounds 0.8 and 1.1 are
						' passed as 1.1.
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, Math.Max(HypoFifteenLower.Lower, HypoEightLower.Upper), CachedValueA, CachedValueE, ResultLowerLimit, ConstraintIndex)
						' This table has five cells per row, one fewer than the three 420 blocks
						' after it, which add a UnitLabel column. The header rows above have one
						' fewer cell to match.
						ReDim ValueRow(5)
						' Row order is fixed. The UpperBoundA row uses the .Upper result
						' (CachedValueG, BreakIndex), the LowerBoundA row uses the .Lower result
						' (CachedValueF, FactorIndex), and the last row uses the combined result.
						ValueRow(1) = StringTable.ReadString(993631)
						ValueRow(2) = StringTable.ReadString(1300424) & Format(UpperBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueG, FactorLabel)
						' Choose is 1-based: an index of 1 gives an empty cell, 2 and 3 give the
						' two table strings, and any other index makes Choose return Nothing.
						ValueRow(5) = Choose(BreakIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993660)
						ValueRow(2) = StringTable.ReadString(1300433) & Format(LowerBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueF, FactorLabel)
						ValueRow(5) = Choose(FactorIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993689)
						' The combined row's label joins UpperBoundA and LowerBoundA with a table
						' separator, using Format with an empty format string. The proportion cell
						' is left blank.
						ValueRow(2) = Format(UpperBoundA, "") & StringTable.ReadString(1300442) & Format(LowerBoundA, "")
						ValueRow(3) = ""
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueE, FactorLabel)
						ValueRow(5) = Choose(ConstraintIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, HeadingSetting, "", 0)
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

					' The BottomMargin, PageWidth and PageHeight blocks for 420 are identical
					' apart from the title string and the Hypo members passed to ClassifyBound.
					' They reuse the same CachedValueI to CachedValueM and the same three index
					' members, so each block formats its rows before the next block overwrites
					' them.
					If BottomMargin <> 0 Then
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(617184) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(1, CnstNo)
						' Compared with the 420 RightMargin block, both header rows here carry one
						' more cell, matching the six-cell rows appended below.
						AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' Here both arguments are real members. The .Lower pair feeds the lower
						' row (CachedValueI, CachedValueL, PanelColumnCount), and the .Upper pair
						' feeds the upper row (CachedValueJ, CachedValueM, PanelRowCount).
						MultiGroupAnalysis.ClassifyBound(HypoTwentyLower.Lower, HypoTwentyOneLower.Lower, CachedValueI, CachedValueL, ResultLowerLimit, PanelColumnCount)
						MultiGroupAnalysis.ClassifyBound(HypoThirteenLower.Upper, HypoFourteenLower.Upper, CachedValueJ, CachedValueM, ResultLowerLimit, PanelRowCount)
						' The combined row takes Math.Max of the second member of each pair,
						' HypoTwentyOneLower.Lower and HypoFourteenLower.Upper, with the same
						' -1.7E+308 first argument as the first 420 block.
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, Math.Max(HypoTwentyOneLower.Lower, HypoFourteenLower.Upper), CachedValueA, CachedValueK, ResultLowerLimit, HeaderRowCount)
						' The UnitLabel column holds the value from the first member of each pair,
						' and the FactorLabel column holds the value from the second.
						ReDim ValueRow(6)
						ValueRow(1) = StringTable.ReadString(993631)
						ValueRow(2) = StringTable.ReadString(1300424) & Format(UpperBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueJ, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueM, FactorLabel)
						ValueRow(6) = Choose(PanelRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993660)
						ValueRow(2) = StringTable.ReadString(1300433) & Format(LowerBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueI, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueL, FactorLabel)
						ValueRow(6) = Choose(PanelColumnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						' In the combined row both the proportion and UnitLabel cells are blank.
						' Only CachedValueK from the combined call is displayed; the CachedValueA
						' passed to it is never shown in this method.
						ValueRow(1) = StringTable.ReadString(993689)
						ValueRow(2) = Format(UpperBoundA, "") & StringTable.ReadString(1300442) & Format(LowerBoundA, "")
						ValueRow(3) = ""
						ValueRow(4) = ""
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueK, FactorLabel)
						ValueRow(6) = Choose(HeaderRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

					If PageWidth <> 0 Then
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(617211) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(1, CnstNo)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' The layout is the same as the BottomMargin block. The lower row is built
						' from HypoEighteenLower and HypoSixteenLower, the upper row from
						' HypoNineLower and HypoTenLower.
						MultiGroupAnalysis.ClassifyBound(HypoEighteenLower.Lower, HypoSixteenLower.Lower, CachedValueI, CachedValueL, ResultLowerLimit, PanelColumnCount)
						MultiGroupAnalysis.ClassifyBound(HypoNineLower.Upper, HypoTenLower.Upper, CachedValueJ, CachedValueM, ResultLowerLimit, PanelRowCount)
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, Math.Max(HypoSixteenLower.Lower, HypoTenLower.Upper), CachedValueA, CachedValueK, ResultLowerLimit, HeaderRowCount)
						ReDim ValueRow(6)
						ValueRow(1) = StringTable.ReadString(993631)
						ValueRow(2) = StringTable.ReadString(1300424) & Format(UpperBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueJ, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueM, FactorLabel)
						ValueRow(6) = Choose(PanelRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993660)
						ValueRow(2) = StringTable.ReadString(1300433) & Format(LowerBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueI, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueL, FactorLabel)
						ValueRow(6) = Choose(PanelColumnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993689)
						ValueRow(2) = Format(UpperBoundA, "") & StringTable.ReadString(1300442) & Format(LowerBoundA, "")
						ValueRow(3) = ""
						ValueRow(4) = ""
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueK, FactorLabel)
						ValueRow(6) = Choose(HeaderRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

					If PageHeight <> 0 Then
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(617270) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(1, CnstNo)
						AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' Here the lower row is built from HypoNineteenLower and
						' HypoSeventeenLower, and the upper row from HypoElevenLower and
						' HypoTwelveLower.
						MultiGroupAnalysis.ClassifyBound(HypoNineteenLower.Lower, HypoSeventeenLower.Lower, CachedValueI, CachedValueL, ResultLowerLimit, PanelColumnCount)
						MultiGroupAnalysis.ClassifyBound(HypoElevenLower.Upper, HypoTwelveLower.Upper, CachedValueJ, CachedValueM, ResultLowerLimit, PanelRowCount)
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, Math.Max(HypoSeventeenLower.Lower, HypoTwelveLower.Upper), CachedValueA, CachedValueK, ResultLowerLimit, HeaderRowCount)
						ReDim ValueRow(6)
						ValueRow(1) = StringTable.ReadString(993631)
						ValueRow(2) = StringTable.ReadString(1300424) & Format(UpperBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueJ, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueM, FactorLabel)
						ValueRow(6) = Choose(PanelRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993660)
						ValueRow(2) = StringTable.ReadString(1300433) & Format(LowerBoundA, "")
						ValueRow(3) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueI, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueL, FactorLabel)
						ValueRow(6) = Choose(PanelColumnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						ValueRow(1) = StringTable.ReadString(993689)
						ValueRow(2) = Format(UpperBoundA, "") & StringTable.ReadString(1300442) & Format(LowerBoundA, "")
						ValueRow(3) = ""
						ValueRow(4) = ""
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueK, FactorLabel)
						ValueRow(6) = Choose(HeaderRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						AutoReportModule.AppendValues(ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ValueRow(5), 0, ValueRow(6), 0, HeadingSetting, "", 0)
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

				' The Case Else blocks differ from the 420 ones in three ways. Each first sets
				' LabelOne to LabelThree from ResultUpperLimit. The header rows have no leading
				' column. The three ClassifyBound results come from .Both, .Lower and .Upper
				' rather than upper, lower and combined.
				Case Else
					If RightMargin <> 0 Then
						' The three labels differ only in their table prefix; all show
						' ResultUpperLimit formatted with ReportTitle. They are rebuilt
						' identically at the start of each Case Else block.
						LabelOne = StringTable.ReadString(1300457) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelTwo = StringTable.ReadString(1300474) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelThree = StringTable.ReadString(1300491) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(728441) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						' The RightMargin block passes 1 to Do_EP_LowerUpper_Bioeq2, while the
						' other three Case Else blocks pass 2.
						Do_EP_LowerUpper_Bioeq2(1, CnstNo)
						AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' Every call here uses the -1.7E+308 first argument with one HypoOneLower
						' member. .Both maps to CachedValueE and ConstraintIndex, .Lower to
						' CachedValueF and FactorIndex, and .Upper to CachedValueG and BreakIndex.
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, HypoOneLower.Both, CachedValueA, CachedValueE, ResultLowerLimit, ConstraintIndex)
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, HypoOneLower.Lower, CachedValueA, CachedValueF, ResultLowerLimit, FactorIndex)
						MultiGroupAnalysis.ClassifyBound(-1.7E+308, HypoOneLower.Upper, CachedValueA, CachedValueG, ResultLowerLimit, BreakIndex)
						' ValueRow holds all three results at once, values at indices 2 to 4 and
						' texts at 5 to 7, so the FontSize switch can pick any subset without
						' calling ClassifyBound again.
						ReDim ValueRow(7)
						ValueRow(1) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(2) = ListSamples.FormatNumberValue(CachedValueE, FactorLabel)
						ValueRow(3) = ListSamples.FormatNumberValue(CachedValueF, FactorLabel)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueG, FactorLabel)
						ValueRow(5) = Choose(ConstraintIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(6) = Choose(FactorIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(7) = Choose(BreakIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						' FontSize picks the rows: 0 prints the LabelOne row (.Both), 1 the
						' LabelTwo row (.Lower), and 2 the LabelThree row (.Upper). Any other
						' value, including a negative one, prints all three in that order. For
						' example, FontSize = 1 writes one row: LabelTwo, the proportion,
						' CachedValueF and the text chosen by FactorIndex.
						Select Case FontSize
							Case 0
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, HeadingSetting, "", 0)
							Case 1
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, HeadingSetting, "", 0)
							Case 2
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, HeadingSetting, "", 0)
							Case Else
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, HeadingSetting, "", 0)
						End Select
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

					' The BottomMargin, PageWidth and PageHeight Case Else blocks pass a pair of
					' hypothesis members to each call instead of the -1.7E+308 literal. Within
					' Case Else, each block uses its own set of CachedValue and index members.
					If BottomMargin <> 0 Then
						LabelOne = StringTable.ReadString(1300457) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelTwo = StringTable.ReadString(1300474) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelThree = StringTable.ReadString(1300491) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(617184) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(2, CnstNo)
						' These header rows add a middle cell, matching the five cells appended
						' per row in these blocks, one more than in the Case Else RightMargin
						' block.
						AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' The first member of each pair (HypoSixLower) feeds the UnitLabel column
						' through CachedValueH, CachedValueI and CachedValueJ. The second
						' (HypoSevenLower) feeds the FactorLabel column through CachedValueK,
						' CachedValueL and CachedValueM.
						MultiGroupAnalysis.ClassifyBound(HypoSixLower.Both, HypoSevenLower.Both, CachedValueH, CachedValueK, ResultLowerLimit, HeaderRowCount)
						MultiGroupAnalysis.ClassifyBound(HypoSixLower.Lower, HypoSevenLower.Lower, CachedValueI, CachedValueL, ResultLowerLimit, PanelColumnCount)
						MultiGroupAnalysis.ClassifyBound(HypoSixLower.Upper, HypoSevenLower.Upper, CachedValueJ, CachedValueM, ResultLowerLimit, PanelRowCount)
						' There are ten cells: 1 is the proportion, 2 to 4 the UnitLabel values, 5
						' to 7 the FactorLabel values, and 8 to 10 the Choose texts. Row n of the
						' table takes indices 1, n+1, n+4 and n+7; for example, row 2 uses 1, 3, 6
						' and 9.
						ReDim ValueRow(10)
						ValueRow(1) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(2) = ListSamples.FormatNumberValue(CachedValueH, UnitLabel)
						ValueRow(3) = ListSamples.FormatNumberValue(CachedValueI, UnitLabel)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueJ, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueK, FactorLabel)
						ValueRow(6) = ListSamples.FormatNumberValue(CachedValueL, FactorLabel)
						ValueRow(7) = ListSamples.FormatNumberValue(CachedValueM, FactorLabel)
						ValueRow(8) = Choose(HeaderRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(9) = Choose(PanelColumnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(10) = Choose(PanelRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						' The FontSize rule is the same as in the Case Else RightMargin block,
						' with one more cell per row.
						Select Case FontSize
							Case 0
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, ValueRow(8), 0, HeadingSetting, "", 0)
							Case 1
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, ValueRow(9), 0, HeadingSetting, "", 0)
							Case 2
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, ValueRow(10), 0, HeadingSetting, "", 0)
							Case Else
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, ValueRow(8), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, ValueRow(9), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, ValueRow(10), 0, HeadingSetting, "", 0)
						End Select
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

					If PageWidth <> 0 Then
						LabelOne = StringTable.ReadString(1300457) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelTwo = StringTable.ReadString(1300474) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelThree = StringTable.ReadString(1300491) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(617211) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(2, CnstNo)
						AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' Here HypoFourLower feeds CachedValueN, CachedValueO and CachedValueP,
						' and HypoTwoLower feeds CachedValueQ, CachedValueR and CachedValueS.
						' RulerIndex, SelectedSectionIndex and SelectedPanelIndex are passed for
						' the indexes that Choose reads below.
						MultiGroupAnalysis.ClassifyBound(HypoFourLower.Both, HypoTwoLower.Both, CachedValueN, CachedValueQ, ResultLowerLimit, RulerIndex)
						MultiGroupAnalysis.ClassifyBound(HypoFourLower.Lower, HypoTwoLower.Lower, CachedValueO, CachedValueR, ResultLowerLimit, SelectedSectionIndex)
						MultiGroupAnalysis.ClassifyBound(HypoFourLower.Upper, HypoTwoLower.Upper, CachedValueP, CachedValueS, ResultLowerLimit, SelectedPanelIndex)
						' The index layout matches the BottomMargin block: row n takes cells 1,
						' n+1, n+4 and n+7.
						ReDim ValueRow(10)
						ValueRow(1) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(2) = ListSamples.FormatNumberValue(CachedValueN, UnitLabel)
						ValueRow(3) = ListSamples.FormatNumberValue(CachedValueO, UnitLabel)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueP, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueQ, FactorLabel)
						ValueRow(6) = ListSamples.FormatNumberValue(CachedValueR, FactorLabel)
						ValueRow(7) = ListSamples.FormatNumberValue(CachedValueS, FactorLabel)
						ValueRow(8) = Choose(RulerIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(9) = Choose(SelectedSectionIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(10) = Choose(SelectedPanelIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						Select Case FontSize
							Case 0
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, ValueRow(8), 0, HeadingSetting, "", 0)
							Case 1
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, ValueRow(9), 0, HeadingSetting, "", 0)
							Case 2
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, ValueRow(10), 0, HeadingSetting, "", 0)
							Case Else
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, ValueRow(8), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, ValueRow(9), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, ValueRow(10), 0, HeadingSetting, "", 0)
						End Select
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If

					If PageHeight <> 0 Then
						LabelOne = StringTable.ReadString(1300457) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelTwo = StringTable.ReadString(1300474) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						LabelThree = StringTable.ReadString(1300491) & ListSamples.FormatNumberValue(ResultUpperLimit, ReportTitle)
						AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(617270) & SidesString1 & CrossoverTitleLine2Expanded, Only2CrossoverTitle, 0, HeadingSetting)
						Do_EP_LowerUpper_Bioeq2(2, CnstNo)
						AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(865845), 0, "", 0, StringTable.ReadString(825929), 0, TestSideDescString, 0, HeadingSetting)
						AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, PanelTitle, 0, HeadingSetting)
						' Here HypoFiveLower feeds CachedValueT, CachedValueU and CachedValueV,
						' and HypoThreeLower feeds CachedValueW, CachedValueX and CachedValueY.
						' LastSectionIndex, FirstSectionIndex and FooterRowCount are passed for
						' the indexes that Choose reads below.
						MultiGroupAnalysis.ClassifyBound(HypoFiveLower.Both, HypoThreeLower.Both, CachedValueT, CachedValueW, ResultLowerLimit, LastSectionIndex)
						MultiGroupAnalysis.ClassifyBound(HypoFiveLower.Lower, HypoThreeLower.Lower, CachedValueU, CachedValueX, ResultLowerLimit, FirstSectionIndex)
						MultiGroupAnalysis.ClassifyBound(HypoFiveLower.Upper, HypoThreeLower.Upper, CachedValueV, CachedValueY, ResultLowerLimit, FooterRowCount)
						ReDim ValueRow(10)
						ValueRow(1) = ListSamples.FormatNumberValue(Proportion, ReportTitle)
						ValueRow(2) = ListSamples.FormatNumberValue(CachedValueT, UnitLabel)
						ValueRow(3) = ListSamples.FormatNumberValue(CachedValueU, UnitLabel)
						ValueRow(4) = ListSamples.FormatNumberValue(CachedValueV, UnitLabel)
						ValueRow(5) = ListSamples.FormatNumberValue(CachedValueW, FactorLabel)
						ValueRow(6) = ListSamples.FormatNumberValue(CachedValueX, FactorLabel)
						ValueRow(7) = ListSamples.FormatNumberValue(CachedValueY, FactorLabel)
						ValueRow(8) = Choose(LastSectionIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(9) = Choose(FirstSectionIndex, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						ValueRow(10) = Choose(FooterRowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
						' As in the other Case Else blocks, a FontSize outside 0 to 2 prints all
						' three rows, one AppendValues call each.
						Select Case FontSize
							Case 0
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, ValueRow(8), 0, HeadingSetting, "", 0)
							Case 1
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, ValueRow(9), 0, HeadingSetting, "", 0)
							Case 2
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, ValueRow(10), 0, HeadingSetting, "", 0)
							Case Else
								AutoReportModule.AppendValues(LabelOne, 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(5), 0, ValueRow(8), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelTwo, 0, ValueRow(1), 0, ValueRow(3), 0, ValueRow(6), 0, ValueRow(9), 0, HeadingSetting, "", 0)
								AutoReportModule.AppendValues(LabelThree, 0, ValueRow(1), 0, ValueRow(4), 0, ValueRow(7), 0, ValueRow(10), 0, HeadingSetting, "", 0)
						End Select
						AutoReportModule.ApplyKeepTogetherLayout(HeadingSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If
			End Select

		End Sub

	End Class
End Namespace
