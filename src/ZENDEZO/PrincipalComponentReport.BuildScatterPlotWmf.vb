' Builds three pieces of a principal component report and shares its state through class fields
' such as ReportKind, PanelObjects, Options and the score and loading arrays. The scatter plot
' routine fills plot settings and a point array, then passes both to the plot dialog. The sorting
' routine ranks loadings for each response column into CodeMatrix. The ruler routine lays out tab
' stops and header segments for the report table.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

	''' <summary>
	''' Exits at once when ScatterRowCount is below 1. ReportKind 1 computes each point from a
	''' record's observed values with ComputeWeightedDifference. Any other kind reads points
	''' straight from XMatrix and Labels.
	''' </summary>
	Private Sub BuildScatterPlotWmf(ByRef D As RegressionModule.WmfNameType)

		If ScatterRowCount < 1 Then Exit Sub

		Dim OutStr As String
		Dim SP As LegendStructures.SpInParmsType

		SP.Formtype = Enums._FormType.ScatPlotFrm1
		SP.VariableLabels = HeaderCount
		SP.Overlay = 0
		SP.NumGroups = 1
		' NumGroups is 1, so this gives bounds 0 to 1, and only slot 1 is used.
		ReDim SP.GroupName(SP.NumGroups)
		SP.GroupName(1) = StringTable.ReadString(121486)
		OutStr = ""

		Select Case Options.Stages
			Case 0 : OutStr = StringTable.ReadString(878299)
			Case 1 : OutStr = StringTable.ReadString(843851)
		End Select

		' ReportKind selects which pair of PanelObjects entries gives the label row and the edit
		' flag, 44 and 45 or 74 and 75.
		Select Case ReportKind
			Case 1
				LabelRowIndex = 44
				EditIndex = 45
				SP.Labels.XVar = StringTable.ReadString(1289062) & Format(XVariableIndex, "")
				SP.Labels.YVar = StringTable.ReadString(1289062) & Format(YVariableIndex, "")
				SP.Labels.LabelT = OutStr & StringTable.ReadString(1288969)
				SP.DataLabelVar = Options.Value9.VarNo
			Case 2
				LabelRowIndex = 74
				EditIndex = 75
				SP.Labels.XVar = StringTable.ReadString(1289075) & Format(XVariableIndex, "")
				SP.Labels.YVar = StringTable.ReadString(1289075) & Format(YVariableIndex, "")
				SP.Labels.LabelT = OutStr & StringTable.ReadString(1288923)
				SP.DataLabelVar = CInt(PanelObjects(25).V(0))
		End Select

		SP.Labels.LabelX = SP.Labels.XVar
		SP.Labels.LabelY = SP.Labels.YVar
		SP.Labels.TextLabel1 = ""
		SP.Labels.TextLabel2 = ""
		SP.Labels.GroupLabel = StringTable.ReadString(112786)

		SP.OutMsg = StringTable.ReadString(566654) & SP.Labels.LabelX & StringTable.ReadString(536181) & SP.Labels.LabelY
		SP.Labels.LoadVariableInfo(0, 0, 0)
		SP.EditInteractive = CInt(PanelObjects(EditIndex).V(0))
		Dim PA() As LegendStructures.PlotArrayType
		SP.PlotSubType = PanelObjects(LabelRowIndex).PlotSubType
		SP.ShowRadiusPct = PanelObjects(LabelRowIndex).ShowRadiusPct
		SP.ShowAlpha = PanelObjects(LabelRowIndex).ShowAlpha
		SP.ShowNoInt = PanelObjects(LabelRowIndex).ShowNoInt

		SP.NumRows = ScatterRowCount
		' PA has room for every scatter row, while PlotRowCount counts only the rows actually
		' filled. In kind 1 it can be smaller, because rows with a nonzero Status are skipped, and
		' so are all rows when Batch is nonzero.
		ReDim PA(SP.NumRows)

		PlotRowCount = 0

		For PlotIndex = 1 To ScatterRowCount
			Select Case ReportKind
				Case 1
					If RecordArray(PlotIndex).Status = 0 Then
						ProcDataHelpers.LoadRowValuesOrBlank(RecordArray(PlotIndex).LabelText, Options.Index, ValueDefinitions, Data, Options.Batch)

						If Options.Batch = 0 Then
							For VariableIndex = 1 To Options.Index
								ObsValues(VariableIndex) = CDbl(Data(ValueDefinitions(VariableIndex).VarNo))
							Next
							PlotRowCount = PlotRowCount + 1
							With PA(PlotRowCount)
								' With a label variable set, the text comes from
								' GetStringArgument, and the record's own label text is used when
								' that returns empty.
								If Options.Value9.VarNo > 0 Then
									.Text = ""
									PlotRenderer3.GetStringArgument(RecordArray(PlotIndex).LabelText, RecordArray(PlotIndex).LabelText.ToString(), Options.Value9, .Text)
									If .Text = "" Then
										.Text = RecordArray(PlotIndex).LabelText.ToString()
									End If
								Else
									.Text = Format(RecordArray(PlotIndex).LabelText, "")
								End If
								.W = 1
								.F = 1
								.Group = 1
								.X = ClusterAnalysis.ComputeWeightedDifference(Options, XVariableIndex, ObsValues, MeanVector, StdErrors, CoefficientMatrix)
								.Y = ClusterAnalysis.ComputeWeightedDifference(Options, YVariableIndex, ObsValues, MeanVector, StdErrors, CoefficientMatrix)
							End With
						End If
					End If
				Case Else
					PlotRowCount = PlotRowCount + 1
					With PA(PlotRowCount)
						.Text = Labels(PlotRowCount)
						.W = 1
						.F = 1
						.Group = 1

						.X = XMatrix(PlotRowCount, XVariableIndex)
						.Y = XMatrix(PlotRowCount, YVariableIndex)
					End With
			End Select
		Next

		' NumRows is reduced to the filled count. IdWmf is set to ReportKind, so each kind writes
		' its plot count and file name into its own Wmf slot.
		If PlotRowCount > 0 Then
			SP.NumRows = PlotRowCount
			D.IdWmf = ReportKind
			With D.Wmf(D.IdWmf)
				PlotRenderer3.ShowScatterPlotDialog(SP, PA, .NumPlots, .WmfName, PanelObjects(LabelRowIndex).V(0), ReportPanel)
			End With
		End If

	End Sub

	''' <summary>
	''' For each response column, absolute MatrixC values below Options.Margin are set to zero.
	''' After argsorting, the indices of the nonzero values are stored down that CodeMatrix column.
	''' For example, with Margin 0.1 the values 0.8, 0.05 and 0.4 become 0.8, 0 and 0.4, so two
	''' indices are stored. SelectedSection ends as the largest count kept in any column.
	''' </summary>
	Private Sub BuildSortedIndexMatrix()

		ReDim CodeMatrix(Options.Index, Options.ColumnCount)
		SelectedSection = 0

		For ResponseCount = 1 To Options.ColumnCount
			ReDim ExpValues(Options.Index)
			ReDim CodeVector(Options.Index)
			For ColumnIndex = 1 To Options.Index
				ExpValues(ColumnIndex) = Math.Abs(MatrixC(ColumnIndex, ResponseCount))
				If ExpValues(ColumnIndex) < Options.Margin Then
					ExpValues(ColumnIndex) = 0
				End If
			Next
			ArraySorter.ArgSortDoubles(Options.Index, ExpValues, CodeVector)
			ScaleOption = 0
			' Walks the sorted order from its last position back to its first. ScaleOption serves
			' as the next free row in the column.
			For ColumnIndex = Options.Index To 1 Step -1
				If ExpValues(CodeVector(ColumnIndex)) > 0 Then
					ScaleOption = ScaleOption + 1
					CodeMatrix(ScaleOption, ResponseCount) = CodeVector(ColumnIndex)
				End If
			Next
			If ScaleOption > SelectedSection Then
				SelectedSection = ScaleOption
			End If
		Next

	End Sub

	Private Sub InitPanelRulers()

		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, HeaderInfo)
		If Options.Value9.VarNo > 0 Then
			' A label variable widens the first column, so the second stop moves from 1.75 to 2
			' and the later stops move with it.
			AutoReportModule.SetEightTabs(Rulers(5), 8, 0.5, 2, 2.75, 3.5, 4.25, 5, 5.75, 6.5, 1, 1, 1, 1, 1, 1, 1, 1)
		Else
			AutoReportModule.SetEightTabs(Rulers(5), 8, 0.5, 1.75, 2.5, 3.25, 4, 4.75, 5.5, 6.25, 1, 1, 1, 1, 1, 1, 1, 1)
		End If
		AutoReportModule.ApplyRulerJustifications(Rulers(5), HeaderInfo)

		If Options.Value9.VarNo > 0 Then
			AutoReportModule.WriteSegment(0, Options.Label, 0, HeaderInfo)
		Else
			AutoReportModule.WriteSegment(0, StringTable.ReadString(525881), 0, HeaderInfo)
		End If
		AutoReportModule.WriteSegment(1, StringTable.ReadString(859642), 0, HeaderInfo)
		AutoReportModule.WriteSegment(1, StringTable.ReadString(859647), 0, HeaderInfo)
		If Options.Count = 1 Then
			AutoReportModule.WriteSegment(1, StringTable.ReadString(835205), 0, HeaderInfo)
		End If

		' The last column's heading is always written as a level 2 segment. Earlier columns are
		' written only while the index is at most 3 minus Options.Count, so Count 1 allows columns
		' 0 through 2.
		For RowsPerPage = 0 To LastColumn
			If RowsPerPage = LastColumn Then
				ReportTitle = StringTable.ReadString(453503) & Format(RowsPerPage, "")
				AutoReportModule.WriteSegment(2, ReportTitle, 0, HeaderInfo)
			ElseIf RowsPerPage <= 3 - Options.Count Then
				ReportTitle = StringTable.ReadString(453503) & Format(RowsPerPage, "")
				AutoReportModule.WriteSegment(1, ReportTitle, 0, HeaderInfo)
			End If
		Next

	End Sub

	End Class
End Namespace
