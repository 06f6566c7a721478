' Builds a multi-section report for each response variable listed in panel object 1, using the
' panel objects and form stored in fields by PopulateReport. It parses the response list into
' Factors. It then loops over each response: read settings, select fixed factors, build tables and
' names, load data, parse formulas, compute curves, then solve and write whichever reports and
' charts are requested. ChartHelpers.PollForCancel runs between steps. A non-empty _errorMessage
' jumps to L2, and a runtime error jumps to L1.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator

















	''' <summary>
	''' The objects array and form are kept in _panelObjects and _panelForm so the helper methods
	''' called below can read them, and procId selects the string table that LoadStringTable loads
	''' into Aliases.
	''' </summary>
	Friend Sub PopulateReport(ByRef procId As Integer, ByRef objects() As Reporting2.PanelObjType, ByRef form As ZENDEZO.PanelFrm)
		_panelObjects = objects
		_panelForm = form
		AutoReportModule.InitRuler(ChartKind.TitleRuler)
		StatTestReporter.InitializeTables(ColorScheme)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0

		' From here on, any runtime error goes to L1, which restores the default cursor, shows an
		' error and resumes at L0.
		On Error GoTo L1

		DefineRulers()

		StringTables2.LoadStringTable(procId, Aliases)

		ChartHelpers.PollForCancel()
		Dim i, j As Integer
		With _decimalFormat
			' Each format is built from the first value of one panel object (122 through 126)
			' combined with TickCount.
			.Mean = .BuildFormat(_panelObjects(122).V(0), TickCount)
			.SD = .BuildFormat(_panelObjects(123).V(0), TickCount)
			.Prob = .BuildFormat(_panelObjects(124).V(0), TickCount)
			.TS = .BuildFormat(_panelObjects(125).V(0), TickCount)
			.DF = .BuildFormat(_panelObjects(126).V(0), TickCount)
			.AlphaTitle = StringTable.ReadString(181898)
		End With

		ListSamples.LoadDefaultSizes(SourceRange.Precision, ValueLabelMode)
		' Indices is cut to one element before ParseIndexList is given it along with
		' ResponseCount, which sizes Factors and bounds the response loop.
		ReDim Indices(0)

		SpecParser.ParseIndexList(
			1, _panelObjects(1).V(0), GlobalSettings.FirstRowIndex, ResponseCount,
			Indices, False, "")

		' Factors is 1-based, so slot 0 stays unused. With ResponseCount at 0 it is never allocated and
		' the loop below does not run.
		If ResponseCount > 0 Then
			ReDim Factors(ResponseCount)
			' Each factor takes its VarNo from Indices at the same position, so Indices must reach
			' index ResponseCount.
			For Brightness = 1 To ResponseCount
				Factors(Brightness).Var.VarNo = Indices(Brightness)
				CellClassifier.SetFactorDefaults(Factors(Brightness))
			Next
		End If

		TitlesWritten = 0

		GlobalSettings.CurrentSheetFormat.ExtraRows = 100

		ChartHelpers.PollForCancel()

		AutoReportModule.ResetDocumentState(ChartKind)

		' AxisSetup is zeroed on every pass so that values left by the previous response cannot
		' reach ReadSettings or BuildTables.
		For ResponseIndex = 1 To ResponseCount
			AxisSetup.ColumnIndex = 0
			AxisSetup.Width = 0
			AxisSetup.Height = 0
			AxisSetup.Depth = 0
			AxisSetup.StartIndex = 0
			AxisSetup.Caption = ""

			ReadSettings()

			' L2 ends the whole run, not only the current response, so later responses are not
			' processed after any step sets _errorMessage.
			If Len(_errorMessage) > 0 Then GoTo L2

			If TermListOnly = 1 Then ModelString = StringTable.ReadString(639277)

			SelectFixedFactors()

			If Len(_errorMessage) > 0 Then GoTo L2

			PatternTables.BuildTables(AxisSetup.ColumnIndex, ExtraFactor, AxisSetup.StartIndex, AxisSetup.EndIndex, CellCodes, TermNames, FixedFactors, TermDF, FactorKinds)

			' With TermListOnly set, only the segment text is produced for the first factor. Exit For then
			' skips all reports, the section list and the settings report.
			If TermListOnly = 1 Then

				BuildSegmentText()
				_panelObjects(132).V(0) = ModelString
				PatternTables.SetPanelText(132, ModelString, _panelForm)
				MsgBox(Aliases(65))

				Exit For
			End If

			ParseSelection()

			If Len(_errorMessage) > 0 Then GoTo L2

			ChartHelpers.PollForCancel()

			PatternTables.BuildNames(AxisSetup, FactorKinds, AxisSetup.EndIndex, ExtraFactor, _includeFlags, TermNames, LabelNames, Orders, CellCodes)

			InitializeData()

			If Len(_errorMessage) > 0 Then GoTo L2

			ChartHelpers.PollForCancel()

			ParseFormulas()

			ChartHelpers.PollForCancel()

			ComputeCurves()

			If Len(_errorMessage) > 0 Then GoTo L2

			ChartHelpers.PollForCancel()

			' A Height of 0 skips all solving, reports and charts for this response, but the
			' ActiveFlag reset and the page break below still run.
			If AxisSetup.Height > 0 Then
				If Gain <> 0 Or Lookup <> 0 Or ColorScheme.ChartEnabled <> 0 Then
					SolveCoefficients()
				End If
				ChartHelpers.PollForCancel()
				' FooterCount and PrefixCount are cleared first because the two passes (Mark 1, then Mark 2) add
				' to them. Their totals size the headers below.
				If Lookup Then
					FooterCount = 0
					PrefixCount = 0
					Mark = 1
					BuildLookupSection()
					Mark = 2
					BuildLookupSection()
				End If

				If Tally Then
					SuffixCount = 0
					BuildTallySection()
				End If

				ChartHelpers.PollForCancel()

				' TitlesWritten is set to 0 before the loop, so InitializeText runs on each
				' response until a title has been written.
				If TitlesWritten = 0 Then InitializeText()


				ChartHelpers.PollForCancel()

				ChartKind.Ptt.Line1b = ProcDataHelpers.GetVarDisplayName(Factors(ResponseIndex), SourceRange.Precision, 0)

				ChartHelpers.PollForCancel()

				If ReportWanted Then WriteRows()

				ChartHelpers.PollForCancel()

				If AxisSetup.Width > 0 Then
					' For example, Threshold 10 and Width 4 give a Ratio of 2.5. A Width of 0 or
					' below sets Ratio to 0 instead of dividing.
					SourceRange.Ratio = SourceRange.Threshold / AxisSetup.Width
				Else
					SourceRange.Ratio = 0
				End If

				If InteractionReportWanted Then LogLinearReports.WriteInteractionReport(AxisSetup, SourceRange, Entries, Flags, TermDF, FactorKinds, _wasIncluded, Orders, TermNames, TermSS, Aliases, ChartKind, _rulers, Sections, PowerWanted, _decimalFormat)

				If MainEffectsReportWanted Then LogLinearReports.WriteMainEffectsReport(AxisSetup, SourceRange, Entries, Flags, TermDF, FactorKinds, _wasIncluded, Orders, TermNames, TermSS, Aliases, ChartKind, _rulers, Sections, _decimalFormat)

				If ResidualReportWanted Then LogLinearReports.WriteResidualReport(AxisSetup, SourceRange, Entries, Flags, TermDF, FactorKinds, _wasIncluded, Orders, TermNames, TermSS, Aliases, ChartKind, _rulers, Sections, _decimalFormat)

				' The descriptive report needs both its flag and a positive AxisSetup.Period.
				If DescriptiveReportWanted <> 0 And AxisSetup.Period > 0 Then LogLinearReports.WriteDescriptiveReport(AxisSetup, SourceRange, Entries, Flags, TermDF, FactorKinds, _wasIncluded, Orders, TermNames, TermSS, Aliases, ChartKind, _rulers, Sections, _decimalFormat)

				If CrossTabReportWanted Then LogLinearReports.WriteCrossTabReport(AxisSetup, SourceRange, Entries, Flags, TermDF, FactorKinds, _wasIncluded, Orders, TermNames, TermSS, Aliases, ChartKind, _rulers, Sections, _decimalFormat)

				ChartHelpers.PollForCancel()

				If Gain Then WriteGainReport()

				ChartHelpers.PollForCancel()

				' Headers are merged and synced only when Lookup or Tally produced sections. Their
				' counts were cleared only in those branches above.
				If Lookup <> 0 Or Tally <> 0 Then
					PictureCount = FooterCount + PrefixCount + SuffixCount

					' ReDim Preserve allocates a new array, so Footers is left unchanged. Headers
					' keeps the first FooterCount footer entries, then the PrefixCount prefixes, then the SuffixCount
					' suffixes. For example, FooterCount=2, PrefixCount=3, SuffixCount=1 gives PictureCount=6,
					' Headers(3..5)=Prefixes(1..3) and Headers(6)=Suffixes(1).
					Headers = Footers
					ReDim Preserve Headers(PictureCount)

					For i = 1 To PrefixCount
						Headers(FooterCount + i) = Prefixes(i)
					Next

					For j = 1 To SuffixCount
						Headers(FooterCount + PrefixCount + j) = Suffixes(j)
					Next

					' FirstSectionTitle is set to 1 before SyncState receives the merged Headers
					' and PictureCount.
					ChartKind.FirstSectionTitle = 1

					AutoReportModule.SyncState(PictureCount, StringTable.ReadString(306785), 77, 76, 9, Headers, SourceRange.Flag, Aliases, _rulers, Sections, ChartKind)
				End If

				If ColorScheme.ChartEnabled Then DrawCharts()

				ChartHelpers.PollForCancel()

			End If

			GlobalSettings.CurrentSheetFormat.ActiveFlag = -1

			' A page break goes between responses and never after the last one.
			If ResponseIndex < ResponseCount Then
				AutoReportModule.HandlePageBreak(ChartKind)
				GlobalSettings.CurrentSheetFormat.Anchored = 0
			End If

		Next

		' The section list and the procedure settings report are written only when the run was not
		' term-list-only.
		If TermListOnly = 0 Then

			AutoReportModule.ReadSectionList(0, SourceRange.Flag, Sections, Aliases)

			_panelForm.BuildProcSettingsReport(1, ChartKind)
		End If

' Both the normal path and L1 (via Resume) end here. When TermListOnly is 1, the loop exited early and the
' output view is not restored.
L0:		If TermListOnly = 0 Then
			AutoReportModule.RestoreOutputView(True)
		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		Exit Sub

' After the error message, Resume clears the error state and continues at L0, so the output view
' is still restored when TermListOnly is 0.
L1:		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume L0

' This path resets the cursor and shows _errorMessage, then leaves the sub without calling
' RestoreOutputView.
L2:		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		SeriesModule.ShowFatalMessage(_errorMessage)

	End Sub

End Class
End Namespace
