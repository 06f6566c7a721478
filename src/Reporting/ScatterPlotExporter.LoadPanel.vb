' Reads a panel's option values into the exporter's shared fields, gathers the chosen variables
' into parallel label and value arrays, and then writes the report sections. Every variable must
' end on the same last filled row. If one does not, or if no component variables are chosen,
' control jumps to L2 and shows a fatal message built in ProjectTitle. On the normal path the
' method loads the plot data, writes the requested grids, computes the analysis, and adds notes,
' group sequences and plot pages. Runtime errors go to L1, which resumes at L0 so the output view
' and cursor are restored.
Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotExporter

	''' <summary>
	''' Each option is read from V(0) of a fixed slot in panelObjs; slot 1 holds the component
	''' variables, and slots 2 to 4 hold the supplementary, boundary and group variables.
	''' </summary>
	Friend Sub LoadPanel(ByRef procNo As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
		PanelObjects = panelObjs
		ParentPanel = panelForm
		AutoReportModule.InitRuler(ReportFormat.TitleRuler)
		Cursor.Current = Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		ReDim GroupDescriptions(4)
		ScoreTableSlot = 0
		' From here on, any runtime error jumps to L1, which shows the error and resumes at L0.
		On Error GoTo L1
		StringTables2.LoadStringTable(procNo, ResourceStrings)
		ListSamples.LoadDefaultSizes(VariableLabelCount, 0)
		InertiaSum = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(20).V(0)))
		DisplayPrecision = CInt(PanelObjects(10).V(0))
		' A panel value of 1 selects zero decimals; any other value selects two.
		If DisplayPrecision = 1 Then
			DisplayPrecision = 0
		Else
			DisplayPrecision = 2
		End If
		PlotVariantMode = CInt(PanelObjects(8).V(0))
		ReDim GroupNames(2)
		GroupNames(1) = Trim(CStr(PanelObjects(18).V(0)))
		GroupNames(2) = Trim(CStr(PanelObjects(19).V(0)))
		PlotSlotA = CInt(PanelObjects(11).V(0))
		OrdinalMax = CInt(PanelObjects(12).V(0))
		LabelOffset = CInt(PanelObjects(13).V(0))
		RowSlotCount = CInt(PanelObjects(14).V(0))
		ChunkOrdinal = CInt(PanelObjects(15).V(0))
		SeriesCount = CInt(PanelObjects(16).V(0))
		PointIndex = CInt(PanelObjects(17).V(0))
		' The flags use -1 for True: 3 turns on both, 1 only the top one, 2 only the bottom one,
		' and any other value neither.
		Select Case PointIndex
			Case 3
				BottomPlotFlag = -1
				TopPlotFlag = -1
			Case 1
				BottomPlotFlag = 0
				TopPlotFlag = -1
			Case 2
				BottomPlotFlag = -1
				TopPlotFlag = 0
			Case Else
				TopPlotFlag = 0
				BottomPlotFlag = 0
		End Select
		LegendStyle = CInt(PanelObjects(7).V(0))
		' A style of 0 gives a scale of 1, a style of 1 gives 100, and any other style gives 1000,
		' each with its own format string.
		Select Case LegendStyle
			Case 0
				RoundingScale = 1.0
				NumberFormat = StringTable.ReadString(945974)
			Case 1
				NumberFormat = StringTable.ReadString(945993)
				RoundingScale = 100.0
			Case Else
				NumberFormat = StringTable.ReadString(946012)
				RoundingScale = 1000.0
		End Select
		ScatterCount = CInt(SpecialFunctions.ToDouble2(PanelObjects(6).V(0)))
		ChartHelpers.PollForCancel()
		MaxRequestedRows = ScatterCount + 1
		ColumnCountTotal = ScatterCount + 1
		DataSetCount = ScatterCount
		' Fills ComponentCount and CombinedFactors; with no components the run stops with message
		' 37.
		ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, ComponentCount, CombinedFactors)
		If ComponentCount < 1 Then
			ProjectTitle = ResourceStrings(37)
			GoTo L2
		End If
		ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, SupplementaryCount, ExtraFactors)
		ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, ShowBoundary, SecondaryFactors)
		ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, HasGroupOption, FactorDefinitions)
		PlotSpacingA = ProcDataHelpers.GetNonEmptyRowCount()
		' ShowBoundary and HasGroupOption act as counts of 0 or 1. With 3 components, 2
		' supplementary variables and both options set, ExtendedColumnCount is 6 and ItemCursor is
		' 7, so the arrays span 0 to 7 and slot 0 is unused.
		ExtendedColumnCount = ComponentCount + SupplementaryCount + ShowBoundary
		ItemCursor = ExtendedColumnCount + HasGroupOption
		ReDim ValueItems(ItemCursor)
		ReDim OriginalLabels(ItemCursor)
		SpacingUnitA = 0
		' The first component sets the reference row count; each variable is checked against it,
		' and the error message names the first one that differs.
		SampleCount = ProcDataHelpers.FindLastFilledRow(CombinedFactors(1).Var.VarNo, PlotSpacingA)
		For RowIndex = 1 To ComponentCount
			OriginalLabels(RowIndex) = ProcDataHelpers.GetVarDisplayName(CombinedFactors(RowIndex), VariableLabelCount, 0)
			ValueItems(RowIndex) = CombinedFactors(RowIndex).Var
			' Tracks the largest VarNo across all the selected variables so that DataRecords can
			' later be indexed by VarNo.
			If SpacingUnitA < CombinedFactors(RowIndex).Var.VarNo Then
				SpacingUnitA = CombinedFactors(RowIndex).Var.VarNo
			End If
			If SampleCount <> ProcDataHelpers.FindLastFilledRow(CombinedFactors(RowIndex).Var.VarNo, PlotSpacingA) Then
				ProjectTitle = ResourceStrings(44) & StringTable.ReadString(50523) & OriginalLabels(RowIndex) & StringTable.ReadString(50523) & ResourceStrings(43)
				GoTo L2
			End If
		Next
		For RowIndex = 1 To SupplementaryCount
			AdjustedRowIndex = RowIndex + ComponentCount
			OriginalLabels(AdjustedRowIndex) = ProcDataHelpers.GetVarDisplayName(ExtraFactors(RowIndex), VariableLabelCount, 0)
			ValueItems(AdjustedRowIndex) = ExtraFactors(RowIndex).Var
			If SpacingUnitA < ExtraFactors(RowIndex).Var.VarNo Then
				SpacingUnitA = ExtraFactors(RowIndex).Var.VarNo
			End If
			If SampleCount <> ProcDataHelpers.FindLastFilledRow(ExtraFactors(RowIndex).Var.VarNo, PlotSpacingA) Then
				ProjectTitle = ResourceStrings(44) & StringTable.ReadString(50523) & OriginalLabels(AdjustedRowIndex) & StringTable.ReadString(50523) & ResourceStrings(43)
				GoTo L2
			End If
		Next
		' The boundary and group variables take the slots after the components and supplementary
		' variables, in that order.
		AdjustedRowIndex = SupplementaryCount + ComponentCount
		If ShowBoundary = 1 Then
			AdjustedRowIndex = AdjustedRowIndex + 1
			OriginalLabels(AdjustedRowIndex) = ProcDataHelpers.GetVarDisplayName(SecondaryFactors(1), VariableLabelCount, 0)
			ValueItems(AdjustedRowIndex) = SecondaryFactors(1).Var
			If SpacingUnitA < SecondaryFactors(1).Var.VarNo Then
				SpacingUnitA = SecondaryFactors(1).Var.VarNo
			End If
			If SampleCount <> ProcDataHelpers.FindLastFilledRow(SecondaryFactors(1).Var.VarNo, PlotSpacingA) Then
				ProjectTitle = ResourceStrings(44) & StringTable.ReadString(50523) & OriginalLabels(AdjustedRowIndex) & StringTable.ReadString(50523) & ResourceStrings(43)
				GoTo L2
			End If
		End If
		If HasGroupOption = 1 Then
			AdjustedRowIndex = AdjustedRowIndex + 1
			OriginalLabels(AdjustedRowIndex) = ProcDataHelpers.GetVarDisplayName(FactorDefinitions(1), VariableLabelCount, 0)
			ValueItems(AdjustedRowIndex) = FactorDefinitions(1).Var
			' Only the group variable is marked TextOrNumeric in ValueItems.
			ValueItems(AdjustedRowIndex).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
			If SpacingUnitA < FactorDefinitions(1).Var.VarNo Then
				SpacingUnitA = FactorDefinitions(1).Var.VarNo
			End If
			If SampleCount <> ProcDataHelpers.FindLastFilledRow(FactorDefinitions(1).Var.VarNo, PlotSpacingA) Then
				ProjectTitle = ResourceStrings(44) & StringTable.ReadString(50523) & OriginalLabels(AdjustedRowIndex) & StringTable.ReadString(50523) & ResourceStrings(43)
				GoTo L2
			End If
		End If
		ReDim DataRecords(SpacingUnitA)
		AutoReportModule.ResetDocumentState(ReportFormat)
		ChartHelpers.PollForCancel()
		SeedRulerDefaults()
		SetPageTitle()
		ChartHelpers.PollForCancel()
		' The analysis needs at least two samples and two components; otherwise only the closing
		' notes are written.
		If SampleCount > 1 And ComponentCount > 1 Then
			LoadPlotData()
			' Fewer than two active rows leave the analysis arrays unallocated: only the closing notes follow.
			If RowCount < 2 Then GoTo L3
			ChartHelpers.PollForCancel()
			' OutputMode selects which grid WriteDataGrid writes, and each grid is written only
			' when its panel value is positive.
			If PlotSlotA > 0 Then
				OutputMode = 1
				WriteDataGrid()
				ChartHelpers.PollForCancel()
			End If
			If OrdinalMax > 0 Then
				OutputMode = 2
				WriteDataGrid()
			End If
			ChartHelpers.PollForCancel()
			If LabelOffset > 0 Then
				OutputMode = 3
				WriteDataGrid()
				ChartHelpers.PollForCancel()
			End If
			ComputeCorrespondence()
			If RowSlotCount <> 0 Then
				WriteNotes()
			End If
			' Before each call, MaxLineLength (1 or 2) and DisplayRowCount are set, so that
			' SetGroupSequence runs once for each requested sequence.
			If ChunkOrdinal <> 0 Then
				MaxLineLength = 1
				DisplayRowCount = ChunkOrdinal
				SetGroupSequence()
			End If
			If SeriesCount <> 0 Then
				MaxLineLength = 2
				DisplayRowCount = SeriesCount
				SetGroupSequence()
			End If
			If PointIndex <> 0 Then
				UpdatePlotPages()
				' ScoreTableSlot was zeroed at the start, so this section is synced only if an
				' earlier call set it to a positive value.
				If ScoreTableSlot > 0 Then
					ReportFormat.FirstSectionTitle = 1
					AutoReportModule.SyncState(ScoreTableSlot, StringTable.ReadString(946027), 36, 56, 10, GroupDescriptions, PlotCountA, ResourceStrings, RulerDefinitions, SectionList, ReportFormat)
				End If
			End If
L3:
		End If
		' Reached both after a full analysis and after the early skip to L3.
		StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, ResourceStrings(33))
		AutoReportModule.ReadSectionList(MarkerSize, PlotCountA, SectionList, ResourceStrings)
		ParentPanel.BuildProcSettingsReport(1, ReportFormat)
' The shared exit for the normal path and the error handler.
L0:
		AutoReportModule.RestoreOutputView(True)
		Cursor.Current = Cursors.Default
		Exit Sub
L1:
		Cursor.Current = Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume L0
' Validation failures end here and show the message held in ProjectTitle.
L2:
		Cursor.Current = Cursors.Default
		SeriesModule.ShowFatalMessage(ProjectTitle)
	End Sub
End Class
End Namespace
