' Builds a break table report from the option values held in a panel's object array. It reads
' widths, selected statistics and labels into class fields, resolves and checks the table layout,
' and builds the row factors and one or two sets of column or label factors. It then splits the
' sheet rows into breaks and emits table entries for each break that qualifies. Later steps read
' earlier results through shared class fields such as PanelObjects, BreakParams, ColumnIndexes and
' PrintState, so the steps must run in this order. A failed check stores a message in TitleText
' and jumps to ExitWithError, while a runtime error goes to ErrorHandler.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DescTables11

	''' <summary>
	''' Panel and pnlFrm are stored in class fields rather than passed on. Each option is read as
	''' the first element of V for the panel object at a fixed index.
	''' </summary>
	Friend Sub BuildBreakTable(ByRef iP As Integer, ByRef Panel() As Reporting2.PanelObjType, ByRef pnlFrm As PanelFrm)
		Dim HdgStr() As String
		Dim TableState As Constants.PanelState
		Dim SortKeys() As Integer
		Dim Found As Boolean
		Dim GrpCnt As Integer

		PanelObjects = Panel
		ParentPanel = pnlFrm

		AutoReportModule.InitRuler(HeaderInfo.TitleRuler)
		ExtraInfo.Procedure = 1
		PrintState.AllocateBuffers()

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(53))

		' Errors raised before this line, while the cursor and notes are being set, are not routed
		' to ErrorHandler. After it, any runtime error resets the cursor, shows a message and
		' resumes at ExitBuildBreakTable.
		On Error GoTo ErrorHandler

		StringTables2.LoadStringTable(iP, Captions)
		ChartHelpers.PollForCancel()

		'// Reserve space for variable names
		ListSamples.LoadDefaultSizes(BreakParams(1).VariableNames, BreakParams(1).ValueLabels)

		' HasGroupBy is 1 when either option equals 1. For example, SkipLeft 0 with IsSuppressed 1
		' gives 1, and only both at 0 give 0.
		SkipLeft = CInt(PanelObjects(61).V(0))
		IsSuppressed = CInt(PanelObjects(52).V(0))
		If (SkipLeft = 1) Or (IsSuppressed = 1) Then
			HasGroupBy = 1
		Else
			HasGroupBy = 0
		End If

		' The stored justification type is the panel value plus one, so a panel value of 0 is
		' stored as 1.
		ExtraInfo.ColumnJustifyType = CInt(PanelObjects(66).V(0) + 1)
		ExtraInfo.ColumnWidthType = CInt(PanelObjects(67).V(0))

		' HdgStr is read from index 1 to GrpCnt, and index 0 of CustomColumnWidths is left unused.
		' Each width takes the absolute value before DaysToMinutes, so "-2" and "2" give the same
		' width.
		GrpCnt = SeriesModule.NormalizeAndSplit(CStr(PanelObjects(69).V(0)), HdgStr)
		ReDim ExtraInfo.CustomColumnWidths(GrpCnt)
		For i As Integer = 1 To GrpCnt
			ExtraInfo.CustomColumnWidths(i) = CSng(ChartHelpers.DaysToMinutes(System.Math.Abs(SpecialFunctions.ToDouble2(HdgStr(i)))))
		Next

		Level2Count = CInt(PanelObjects(35).V(0))

		ModeFlag = CInt(System.Math.Abs(PanelObjects(63).V(0)))
		SkipRight = 0
		ColumnSpan = 0
		HeaderCount = 1
		' The sort code is twice the panel value, so it is positive only when object 23 holds a
		' positive value. The break loop below tests this.
		PrintState.ResponseSortCode = CInt(PanelObjects(23).V(0) * 2)

		'// Save stats selected
		ReDim ArgValues(5)
		' Packs the non-blank entries of objects 24 to 28 into ArgValues starting at 1, keeping
		' their order. For example, "a", "", "b", "", "" gives ArgValues(1)="a", ArgValues(2)="b"
		' and ColumnEnd=2.
		ColumnEnd = 0
		For i As Integer = 1 To 5
			CurrentValue = Trim(CStr(PanelObjects(23 + i).V(0)))
			If Len(CurrentValue) > 0 Then
				ColumnEnd = ColumnEnd + 1
				ArgValues(ColumnEnd) = CurrentValue
			End If
		Next

		' Index 0 is blank so that the name lists are 1-based like the statistic codes. ModeFlag
		' chooses between this list and ColumnNames for each statistic.
		RowNames = New String() {"", _
			StringTable.ReadString(623568), _
			StringTable.ReadString(896194), _
			StringTable.ReadString(422939), _
			StringTable.ReadString(207229), _
			StringTable.ReadString(864055), _
			StringTable.ReadString(366056), _
			StringTable.ReadString(422977), _
			StringTable.ReadString(423012), _
			StringTable.ReadString(11769), _
			StringTable.ReadString(83264), _
			StringTable.ReadString(83279), _
			StringTable.ReadString(327366), _
			StringTable.ReadString(1033332), _
			StringTable.ReadString(423187), _
			StringTable.ReadString(120712), _
			StringTable.ReadString(120627), _
			StringTable.ReadString(423218), _
			StringTable.ReadString(423052), _
			StringTable.ReadString(1033724), _
			StringTable.ReadString(1033771), _
			StringTable.ReadString(876668), _
			StringTable.ReadString(1033842), _
			StringTable.ReadString(423334), _
			StringTable.ReadString(423351)}

		ColumnNames = New String() {"", _
			StringTable.ReadString(623568), _
			StringTable.ReadString(388165), _
			StringTable.ReadString(422939), _
			StringTable.ReadString(207229), _
			StringTable.ReadString(291203), _
			StringTable.ReadString(423047), _
			StringTable.ReadString(1033893), _
			StringTable.ReadString(1033918), _
			StringTable.ReadString(11769), _
			StringTable.ReadString(526372), _
			StringTable.ReadString(818551), _
			StringTable.ReadString(327366), _
			StringTable.ReadString(423122), _
			StringTable.ReadString(672981), _
			StringTable.ReadString(672935), _
			StringTable.ReadString(672958), _
			StringTable.ReadString(673004), _
			StringTable.ReadString(1033943), _
			StringTable.ReadString(423311), _
			StringTable.ReadString(423318), _
			StringTable.ReadString(367712), _
			StringTable.ReadString(423327), _
			StringTable.ReadString(423334), _
			StringTable.ReadString(423351)}

		' The field spec and combo list of object 129 set HasDataRow, StatCodes and SortKeys.
		' HasDataRow is then used as the statistic count in the loops below.
		PanelLoader.ParseFieldSpec(CStr(PanelObjects(129).V(0)), PanelObjects(129).ComboList, HasDataRow, PrintState.StatCodes, SortKeys)

		' Ranks is derived from SortKeys over the HasDataRow entries. It is kept in PrintState for
		' later use.
		ArraySorter.ArgSortInts(0, HasDataRow, SortKeys, PrintState.Ranks)

		ReDim PrintState.StatNames(HasDataRow)
		PrintState.NegatedCount = 0
		For i As Integer = 1 To HasDataRow
			If ModeFlag = 0 Then
				PrintState.StatNames(i) = RowNames(i)
			Else
				PrintState.StatNames(i) = ColumnNames(i)
			End If
			' Every code equal to 1 is flipped to -1 and counted. NegatedCount therefore counts
			' the statistics whose code was 1.
			Select Case PrintState.StatCodes(i)
				Case 1
					PrintState.StatCodes(i) = -PrintState.StatCodes(i)
					PrintState.NegatedCount = PrintState.NegatedCount + 1
			End Select
		Next

		' If no code was 1, the table stops with a message before any layout work is done.
		If PrintState.NegatedCount < 1 Then
			TitleText = StringTable.ReadString(1033950)
			GoTo ExitWithError
		End If

		'//Check break parameters
		PanelAnalysis.ResolveTableLayout(iP, PanelObjects, TableState)
		' A positive Precision is the number of layout problem labels. Each label is followed by
		' the same separator string, so a value of 2 gives label1, separator, label2, separator.
		If TableState.Precision > 0 Then
			TitleText = ""
			For i As Integer = 1 To TableState.Precision
				TitleText = TitleText & TableState.ColumnLabels(i) & StringTable.ReadString(50523)
			Next

			GoTo ExitWithError
		End If

		ReDim RowLabels(HasDataRow)
		' Consecutive rows often share a source object. For example, rows 1 and 2 both use object
		' 44, and rows 9 to 11 all use object 49.
		RowLabels(1) = ListSamples.BuildPatternForLevel(PanelObjects(44).V(0), RowSpan)
		RowLabels(2) = ListSamples.BuildPatternForLevel(PanelObjects(44).V(0), RowSpan)
		RowLabels(3) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), RowSpan)
		RowLabels(4) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), RowSpan)
		RowLabels(5) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), RowSpan)
		RowLabels(6) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), RowSpan)
		RowLabels(7) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), RowSpan)
		RowLabels(8) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), RowSpan)
		RowLabels(9) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(10) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(11) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(12) = ListSamples.BuildPatternForLevel(PanelObjects(50).V(0), RowSpan)
		RowLabels(13) = ListSamples.BuildPatternForLevel(PanelObjects(50).V(0), RowSpan)
		RowLabels(14) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(15) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(16) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(17) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), RowSpan)
		RowLabels(18) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), RowSpan)
		RowLabels(19) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), RowSpan)
		RowLabels(20) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), RowSpan)
		RowLabels(21) = ListSamples.BuildPatternForLevel(PanelObjects(47).V(0), RowSpan)
		RowLabels(22) = ListSamples.BuildPatternForLevel(PanelObjects(48).V(0), RowSpan)
		RowLabels(23) = ListSamples.BuildPatternForLevel(PanelObjects(55).V(0), RowSpan)
		RowLabels(24) = ListSamples.BuildPatternForLevel(PanelObjects(56).V(0), RowSpan)

		FactorVariableBuilder.BuildBreaksFromFactor(14, BreakParams(1), RowFactors, ColumnEnd, ArgValues, PanelObjects)

		' RowEnd receives the number of factors from object 75. Zero means there is nothing to
		' tabulate.
		ProcDataHelpers.InitializeFactors(PanelObjects(75).V(0), 0, 0, RowEnd, SubFactors)

		BreakParams(1).Freq.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(22).V(0))
		ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Zero, BreakParams(1).Freq.VarNo, VarInfo)

		If RowEnd < 1 Then
			TitleText = StringTable.ReadString(1034029)
			GoTo ExitWithError
		End If

		HasPrimaryRange = CInt(PanelObjects(102).V(0))
		HasSecondaryRange = CInt(PanelObjects(103).V(0))
		' The secondary range is dropped when both ranges are on and the layout cannot show it.
		' For example, TotalContents=Stats, Top=2, CellContents=Data and RowEnd=1 clears it, while
		' the same setup with RowEnd=2 keeps it.
		If HasSecondaryRange = 1 And HasPrimaryRange = 1 Then
			Select Case TableState.TotalContents
				Case Enums._TableContents.DataAndStats
					HasSecondaryRange = 0
				Case Enums._TableContents.Stats
					Select Case TableState.Top
						Case 0, 1
							HasSecondaryRange = 0
						Case 2
							Select Case TableState.CellContents
								Case Enums._TableContents.Data
									If RowEnd = 1 Then
										HasSecondaryRange = 0
									End If
							End Select
					End Select
			End Select
		End If

		HasTertiaryRange = CInt(PanelObjects(136).V(0))
		HasQuaternaryRange = CInt(PanelObjects(137).V(0))
		' Uses the same rule as the primary and secondary pair, applied to objects 136 and 137.
		If HasQuaternaryRange = 1 And HasTertiaryRange = 1 Then
			Select Case TableState.TotalContents
				Case Enums._TableContents.DataAndStats
					HasQuaternaryRange = 0
				Case Enums._TableContents.Stats
					Select Case TableState.Top
						Case 0, 1
							HasQuaternaryRange = 0
						Case 2
							Select Case TableState.CellContents
								Case Enums._TableContents.Data
									If RowEnd = 1 Then
										HasQuaternaryRange = 0
									End If
							End Select
					End Select
			End Select
		End If

		ChartHelpers.PollForCancel()

		' The second parameter set starts as a Clone of the first, so it shares the first set's
		' earlier settings until BuildFactors fills its factor parts.
		BreakParams(2) = CType(BreakParams(1).Clone(), Reporting2.BreakParmType)

		' Top picks which factor kinds are built. With 0, kinds 1 and 3 are built with no count
		' check. With 1, the second set is built only if a legend or footer is in use. With 2,
		' both sets are built and must each have Y variables.
		Select Case TableState.Top
			Case 0
				PanelAnalysis.BuildFactors(1, BreakParams(1), ColumnFactors, Extras(1), ColumnStart, ColumnEnd, ArgValues, PanelObjects)
				PanelAnalysis.BuildFactors(3, BreakParams(2), LabelFactors, Extras(2), OuterCount, ColumnEnd, ArgValues, PanelObjects)

			Case 1
				PanelAnalysis.BuildFactors(1, BreakParams(1), ColumnFactors, Extras(1), ColumnStart, ColumnEnd, ArgValues, PanelObjects)
				If TableState.LegendLocation <> Enums._ItemLoc.NotUsed Then
					PanelAnalysis.BuildFactors(4, BreakParams(2), LabelFactors, Extras(2), OuterCount, ColumnEnd, ArgValues, PanelObjects)
					If BreakParams(2).NumYVars < 1 Then
						TitleText = StringTable.ReadString(1034144)
						GoTo ExitWithError
					End If
				ElseIf TableState.FooterLocation <> Enums._ItemLoc.NotUsed Then
					PanelAnalysis.BuildFactors(2, BreakParams(2), LabelFactors, Extras(2), OuterCount, ColumnEnd, ArgValues, PanelObjects)
					If BreakParams(2).NumYVars < 1 Then
						TitleText = StringTable.ReadString(1034259)
						GoTo ExitWithError
					End If
				End If

				' When no legend is used, the footer moves into the legend slot. Because of the
				' ElseIf chain, only the first content field holding G2 is changed to G1.
				If TableState.LegendLocation = Enums._ItemLoc.NotUsed Then
					TableState.LegendLocation = TableState.FooterLocation
					TableState.FooterLocation = Enums._ItemLoc.NotUsed
					If TableState.RowHeaderContents = Enums._TableContents.G2 Then
						TableState.RowHeaderContents = Enums._TableContents.G1
					ElseIf TableState.ColumnHeaderContents = Enums._TableContents.G2 Then
						TableState.ColumnHeaderContents = Enums._TableContents.G1
					ElseIf TableState.CellContents = Enums._TableContents.G2 Then
						TableState.CellContents = Enums._TableContents.G1
					ElseIf TableState.TotalContents = Enums._TableContents.G2 Then
						TableState.TotalContents = Enums._TableContents.G1
					End If
				End If

			Case 2
				PanelAnalysis.BuildFactors(4, BreakParams(2), LabelFactors, Extras(2), OuterCount, ColumnEnd, ArgValues, PanelObjects)
				PanelAnalysis.BuildFactors(2, BreakParams(1), ColumnFactors, Extras(1), ColumnStart, ColumnEnd, ArgValues, PanelObjects)
				' When both sets are empty, a combined message is shown. Otherwise, the message
				' names the set that is empty, reusing the same string IDs as the Top 1 legend and
				' footer checks.
				If BreakParams(2).NumYVars < 1 And BreakParams(1).NumYVars < 1 Then
					TitleText = StringTable.ReadString(1034374)
					GoTo ExitWithError
				End If
				If BreakParams(2).NumYVars < 1 Then
					TitleText = StringTable.ReadString(1034144)
					GoTo ExitWithError
				End If
				If BreakParams(1).NumYVars < 1 Then
					TitleText = StringTable.ReadString(1034259)
					GoTo ExitWithError
				End If
		End Select

		AutoReportModule.ResetDocumentState(HeaderInfo)
		InitializeRulers()

		' SkipTop and SkipBottom below bound the row scan to 1 through this count.
		RowDim = ProcDataHelpers.GetNonEmptyRowCount()
		If RowDim < 1 Then
			TitleText = StringTable.ReadString(969142)
			GoTo ExitWithError
		End If

		SkipTop = 1
		SkipBottom = RowDim

		AutoReportModule.ResetPageTitle(HeaderInfo.Ptt)
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

		' Extras holds the count returned by BuildFactors. Ranges are computed only for a factor
		' set that reported a positive count.
		If Extras(1) > 0 Then
			ComputeVariableRanges(Extras(1), ColumnStart, ColumnFactors, ParentPanel)
		End If
		If Extras(2) > 0 Then
			ComputeVariableRanges(Extras(2), OuterCount, LabelFactors, ParentPanel)
		End If

		Found = False
		If BreakParams(1).NumBreakVars > 0 Then
			' NumVars is set to the break-variable count only for ComputeBreaks. After the breaks
			' are found, it is reset to Y plus break variables.
			BreakParams(1).NumVars = BreakParams(1).NumBreakVars
			BreakParams(2).NumVars = BreakParams(2).NumBreakVars
			StatisticsCalculator.ComputeBreaks(BreakParams(1), RowFactors, LabelGrid, Weights, CellValues, ColumnIndexes, ParentPanel, False, False)
			BreakParams(2).NumBreaks = BreakParams(1).NumBreaks
			Found = BreakParams(1).NumBreaks > 0
		Else
			' With no break variables there is a single break. ColumnIndexes marks each visible
			' row with 1 and leaves hidden rows at 0, and Found becomes true if at least one row
			' passes the filter.
			ReDim ColumnIndexes(SkipBottom)
			BreakParams(1).NumBreaks = 1
			BreakParams(2).NumBreaks = 1
			For row As Integer = SkipTop To SkipBottom
				If FilterEvaluator.CanShowRow(row, True) Then
					ColumnIndexes(row) = 1
					Found = True
				End If
			Next
		End If

		If Not Found Then
			TitleText = StringTable.ReadString(969185)
			GoTo ExitWithError
		End If

		BreakParams(1).NumVars = BreakParams(1).NumYVars + BreakParams(1).NumBreakVars
		BreakParams(2).NumVars = BreakParams(2).NumYVars + BreakParams(2).NumBreakVars

		ChartHelpers.PollForCancel()

		' Reserves six rows beyond the break count, so 3 breaks give 9.
		GlobalSettings.CurrentSheetFormat.ExtraRows = BreakParams(1).NumBreaks + 6
		HeaderInfo.Ptt.Title = StringTable.ReadString(1034580)
		If BreakParams(1).Freq.VarNo > 0 Then
			HeaderInfo.Ptt.Line1a = StringTable.ReadString(568275)
			HeaderInfo.Ptt.Line1b = VarInfo.Name
		End If
		If BreakParams(1).NumBreakVars > 0 Then
			HeaderInfo.Ptt.Line2a = StringTable.ReadString(822335)
		End If
		' Either flag alone sets one third-line string. When both are set, a different third line
		' and a fourth line are used.
		If TableState.Bottom = 1 Or TableState.Spacing = 1 Then
			If TableState.Bottom = 1 And TableState.Spacing = 1 Then
				HeaderInfo.Ptt.Line3a = StringTable.ReadString(294264)
				HeaderInfo.Ptt.Line4a = StringTable.ReadString(294342)
			Else
				HeaderInfo.Ptt.Line3a = StringTable.ReadString(608312)
			End If
		End If

		For brk As Integer = 1 To BreakParams(1).NumBreaks
			PrepareBreak(brk)
			' A break is emitted only when ValueCount is 0, or when it is 1 and the sort code is
			' positive. For example, ValueCount 1 with object 23 at 0 gives sort code 0, so that
			' break is skipped.
			If ValueCount = 0 Or (ValueCount = 1 And PrintState.ResponseSortCode > 0) Then
				Select Case TableState.Top
					Case 0
						BuildTableEntries(brk, TableState)
					Case 1
						BuildTableEntries(brk, TableState, 1)
					Case 2
						BuildTableEntries(brk, TableState, 2)
				End Select
				GlobalSettings.CurrentSheetFormat.Anchored = 32000
			End If
		Next

		ChartHelpers.PollForCancel()
		' The settings report is added only on the success path, after all breaks are processed.
		ParentPanel.BuildProcSettingsReport(1, HeaderInfo)

' The success path and ErrorHandler both end here. This restores the output view and the default
' cursor.
ExitBuildBreakTable:
		AutoReportModule.RestoreOutputView(True)
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub

ErrorHandler:
		Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume ExitBuildBreakTable

' Validation failures reach this label with their message in TitleText. They reset the cursor and
' show the message, then leave without passing through ExitBuildBreakTable.
ExitWithError:
		Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowFatalMessage(TitleText)
	End Sub

End Class
End Namespace
