' Builds rose plots of the Degree values in InputData, either as one plot holding every group or
' as one single-group plot per group. Both paths fill LabelSet from AxisSettings, name groups from
' GroupRecords after ChartHelpers.ComputeGroupRanks, copy Group and Degree into a 1-based plotData
' array and append a new metafile path. When the panel's interactive flag is nonzero and
' GlobalSettings.IsSaved is false, the rose plot form is shown modally first, so an edited spec
' string can be stored back before LaunchRosePlotWorker renders.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

#Region "Dimensions"
#End Region

	''' <summary>
	''' Draws a single plot in which every row keeps its original group number, so all groups share
	''' one chart.
	''' </summary>
	Private Sub ShowRosePlot()
		ProcessStep = 1
		LabelSet.LabelT = StringTable.ReadString(968258)
		If _settings.NumGroups > 1 Then
			LabelSet.TextLabel2 = StringTable.ReadString(968299)
		Else
			LabelSet.TextLabel2 = ""
		End If
		LabelSet.LabelX = AxisSettings.AxisLabel
		LabelSet.XVar = AxisSettings.AxisLabel
		LabelSet.LabelY = AxisSettings.AxisLabel
		LabelSet.YVar = AxisSettings.AxisLabel
		LabelSet.LabelS = AxisSettings.SubLabel
		LabelSet.GroupLabel = AxisSettings.GroupLabel
		' Both variable slots get VariableInfo.VarNo when GroupVar is positive, or when GroupVar
		' is zero with exactly one Y; every other case loads zeros.
		If _settings.GroupVar > 0 Or (_settings.GroupVar = 0 And _settings.NumYs = 1) Then
			LabelSet.LoadVariableInfo(VariableInfo.VarNo, VariableInfo.VarNo, 0)
		Else
			LabelSet.LoadVariableInfo(0, 0, 0)
		End If
		Dim parms As LegendStructures.SpInParmsType
		Dim plotData() As LegendStructures.PlotArrayType
		Dim rowIndex As Integer

		With OwnerPanel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(968312))
		End With
		' When N is zero or less, no plot is drawn and no metafile name is added, but the notes
		' line above has already been appended.
		If _settings.N > 0 Then
			parms.Labels = CType(LabelSet.Clone, LegendStructures.LabelSubstitutesType)
			parms.NumGroups = _settings.NumGroups
			parms.NumRows = _settings.N
			' ReDim bounds are inclusive and groups are numbered from 1, so NumGroups = 3 gives
			' slots 0 to 3 with slot 0 unused.
			ReDim parms.GroupName(parms.NumGroups)
			' Ranks must be filled before the loop below reads GroupRecords.
			ChartHelpers.ComputeGroupRanks(ScatterPlots(1).PD.NumGroups, ScatterPlots(1).PD.MaxGroupVars, ScatterPlots(1).PD.GroupVars, ScatterPlots(1).PD.NumGroupVars, GroupRecords)
			For _groupIndex = 1 To ScatterPlots(1).PD.NumGroups
				RowCounter = 0
				' If the first group variable is not positive, the GroupName slots keep their
				' defaults from the ReDim.
				If ScatterPlots(1).PD.GroupVars(1) > 0 Then
					GroupValue = CInt(GroupRecords(_groupIndex).NumericValues(1))
					ParsedValue = ProcDataHelpers.FormatValue(GroupRecords(_groupIndex).RawValues(1), Factors(1), GroupVarNo, 0, "", ParseContext)
					' Empty or Null raw values give an empty name, strings keep the formatted text
					' as is, and any other type has its formatted text trimmed.
					Select Case VarType(GroupRecords(_groupIndex).RawValues(1))

						Case VariantType.Empty, VariantType.Null
							parms.GroupName(_groupIndex) = ""

						Case VariantType.String
							parms.GroupName(_groupIndex) = CStr(ParsedValue)

						Case Else
							parms.GroupName(_groupIndex) = Trim(CStr(ParsedValue))

					End Select
				End If
			Next 
			' This is 1-based like InputData: N = 5 gives elements 0 to 5, and element 0 is never
			' filled.
			ReDim plotData(_settings.N)
			For rowIndex = 1 To _settings.N
				With plotData(rowIndex)
					.Group = InputData(rowIndex).Group
					.Y = InputData(rowIndex).Degree
				End With
			Next 
			' The count is raised before the Preserve resize, so earlier names survive; a count of
			' 2 becomes 3, and the new path lands at index 3.
			MetaFileCount = MetaFileCount + 1
			ReDim Preserve MetaFileNames(MetaFileCount)
			MetaFileNames(MetaFileCount) = PathHelper.CombinePath(StringTable.ReadString(331358), StringTable.ReadString(565155))
			parms.MetaFileName = MetaFileNames(MetaFileCount)
			' The interactive flag comes from PrimaryPlotIndex, while the spec string is read from
			' and written to OutputPlotIndex.
			parms.EditInteractive = CInt(PanelObjects(PrimaryPlotIndex).V(0))
			parms.Formtype = ZENDEZO.Enums._FormType.RosePlotFrm
			If parms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
				With AppHost.Forms.GetRosePlotFrm()
					' The form gets the Clone results rather than the local parms and plotData
					' variables.
					.Input.SPL = CType(parms.Clone, LegendStructures.SpInParmsType)
					.Input.SPL.GraphicsInitType = 2
					.Input.InString = CStr(PanelObjects(OutputPlotIndex).V(0))
					.Input.XYData = CType(plotData.Clone, LegendStructures.PlotArrayType())
					Dim result As DialogResult = AppHost.Forms.GetRosePlotFrm().ShowDialog()
					' The form's spec is written back only when RosePlotFlag is false after the
					' dialog closes, and the render below then uses that stored value.
					If Not AppHost.Forms.GetRosePlotFrm().RosePlotFlag Then
						PanelObjects(OutputPlotIndex).V(0) = .Input.InString
					End If
					' The form is disposed after each use, so the next call to GetRosePlotFrm is
					' made afresh.
					AppHost.Forms.GetRosePlotFrm().Dispose()
				End With
			End If
			' Rendering runs whether or not the dialog was shown.
			LaunchRosePlotWorker(parms, plotData, PanelObjects(OutputPlotIndex).V(0))
		End If
	End Sub

	''' <summary>
	''' Packs clones of parms and plotData plus the spec string into a RosePlotInType, parses the
	''' spec into a RosePlotType, and hands both with a new BackgroundWorker to
	''' RosePlotRenderer.BuildRosePlot. The ByRef arguments are not reassigned here.
	''' </summary>
	Public Sub LaunchRosePlotWorker(ByRef parms As LegendStructures.SpInParmsType, ByRef plotData() As LegendStructures.PlotArrayType, ByRef plotSpec As String)
		Dim rosePlotInput As New LegendStructures.RosePlotInType 'Instantiate object, declare type
		Dim rosePlot As New LegendStructures.RosePlotType
		With rosePlotInput
			.SPL = CType(parms.Clone, LegendStructures.SpInParmsType) 'Set display options, data labels, var names
			.XYData = CType(plotData.Clone, LegendStructures.PlotArrayType())
			.InString = plotSpec
		End With

		'Construct input options

		With rosePlot
			.Parse(plotSpec)
		End With

		Dim bw As New System.ComponentModel.BackgroundWorker
		RosePlotRenderer.BuildRosePlot(rosePlotInput, rosePlot, bw)


	End Sub

	''' <summary>
	''' Draws one plot for each group that has observations, and does nothing unless there are at
	''' least two groups.
	''' </summary>
	Private Sub ShowGroupedRosePlots()
		DefaultLimit = 10
		If _settings.NumGroups > 1 Then
			LabelSet.LabelT = StringTable.ReadString(968258)
			If _settings.NumGroups > 1 Then
				LabelSet.TextLabel2 = StringTable.ReadString(968357)
			Else
				LabelSet.TextLabel2 = ""
			End If
			LabelSet.LabelX = AxisSettings.AxisLabel
			LabelSet.XVar = AxisSettings.AxisLabel
			LabelSet.LabelY = AxisSettings.AxisLabel
			LabelSet.YVar = AxisSettings.AxisLabel
			LabelSet.LabelS = AxisSettings.SubLabel
			LabelSet.GroupLabel = AxisSettings.GroupLabel
			If _settings.GroupVar > 0 Or (_settings.GroupVar = 0 And _settings.NumYs = 1) Then
				LabelSet.LoadVariableInfo(VariableInfo.VarNo, VariableInfo.VarNo, 0)
			Else
				LabelSet.LoadVariableInfo(0, 0, 0)
			End If
			Dim parms As LegendStructures.SpInParmsType
			Dim plotData() As LegendStructures.PlotArrayType
			Dim rowIndex As Integer
			With OwnerPanel
				StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(968386))
			End With
			For GroupIndex = 1 To _settings.NumGroups
				' RoseSettings starts again from a clone of _settings for each group, then is
				' narrowed to that group's row count and a single group.
				RoseSettings = CType(_settings.Clone, AnalysisModels.RoseType)
				If _dataPoints(GroupIndex).Observations > 0 Then
					With RoseSettings
						.N = CInt(_dataPoints(GroupIndex).Observations)
						.NumRows = CInt(_dataPoints(GroupIndex).Observations)
						.NumGroups = 1
						ReDim SortedData(.N)
					End With
					SelectedCount = 0
					' Scans all rows and copies those whose Group matches, renumbering them to
					' group 1; a group 3 with four rows fills SortedData 1 to 4.
					For DataIndex = 1 To _settings.N
						If InputData(DataIndex).Group = GroupIndex Then
							SelectedCount = SelectedCount + 1
							SortedData(SelectedCount) = CType(InputData(DataIndex).Clone, AnalysisModels.RoseDataType)
							SortedData(SelectedCount).Group = 1
						End If
					Next 
					' The shared ScatterPlots(1).PD.NumGroups is set to 1 here and stays 1 after
					' this method returns.
					ScatterPlots(1).PD.NumGroups = 1
					If RoseSettings.N > 0 Then
						parms.Labels = CType(LabelSet.Clone, LegendStructures.LabelSubstitutesType)
						parms.NumGroups = RoseSettings.NumGroups
						parms.NumRows = RoseSettings.N
						ReDim parms.GroupName(1)
						If _settings.GroupVar > 0 Then
							AxisSettings.GroupLabel = ProcDataHelpers.FormatValueLabel(GroupVarIndex, 0.0, 0, ScatterPlots(1).PD.GroupVars(1))
						End If
						ChartHelpers.ComputeGroupRanks(ScatterPlots(1).PD.NumGroups, ScatterPlots(1).PD.MaxGroupVars, ScatterPlots(1).PD.GroupVars, ScatterPlots(1).PD.NumGroupVars, GroupRecords)
						RowCounter = 0
						If ScatterPlots(1).PD.GroupVars(1) > 0 Then
							GroupValue = CInt(GroupRecords(GroupIndex).NumericValues(1))
							ParsedValue = ProcDataHelpers.FormatValue(GroupRecords(GroupIndex).RawValues(1), Factors(1), GroupVarNo, 0, "", ParseContext)
							Select Case VarType(GroupRecords(GroupIndex).RawValues(1))
								Case VariantType.Empty, VariantType.Null
									parms.GroupName(1) = ""
								Case VariantType.String
									parms.GroupName(1) = CStr(ParsedValue)
								Case Else
									parms.GroupName(1) = Trim(CStr(ParsedValue))
							End Select
						End If
						' Each group's name becomes its plot's LabelM, so the separate plots can
						' be told apart.
						parms.Labels.LabelM = parms.GroupName(1)
						ReDim plotData(RoseSettings.N)
						For rowIndex = 1 To RoseSettings.N
							With plotData(rowIndex)
								.Group = SortedData(rowIndex).Group
								.Y = SortedData(rowIndex).Degree
							End With
						Next 
						' Per-group plots keep their own counter and name list, apart from
						' MetaFileNames.
						SecondMetaFileCount = SecondMetaFileCount + 1
						ReDim Preserve SecondMetaFileNames(SecondMetaFileCount)
						SecondMetaFileNames(SecondMetaFileCount) = PathHelper.CombinePath(StringTable.ReadString(331358), StringTable.ReadString(565155))
						parms.MetaFileName = SecondMetaFileNames(SecondMetaFileCount)
						' The flag is read from FirstPlotIndex, but every group reads and writes
						' its spec at SecondPlotIndex, so a spec edited for one group carries over
						' to the groups that follow.
						parms.EditInteractive = CInt(PanelObjects(FirstPlotIndex).V(0))
						parms.Formtype = ZENDEZO.Enums._FormType.RosePlotFrm
						If parms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
							With AppHost.Forms.GetRosePlotFrm()
								.Input.SPL = CType(parms.Clone, LegendStructures.SpInParmsType)
								.Input.SPL.GraphicsInitType = 2
								.Input.InString = CStr(PanelObjects(SecondPlotIndex).V(0))
								.Input.XYData = CType(plotData.Clone, LegendStructures.PlotArrayType())
								Dim result As DialogResult = AppHost.Forms.GetRosePlotFrm().ShowDialog()
								If Not AppHost.Forms.GetRosePlotFrm().RosePlotFlag Then
									PanelObjects(SecondPlotIndex).V(0) = .Input.InString
								End If
								AppHost.Forms.GetRosePlotFrm().Dispose()
							End With
						End If
						LaunchRosePlotWorker(parms, plotData, PanelObjects(SecondPlotIndex).V(0))
					End If
				End If
			Next 
		End If
	End Sub
End Class
End Namespace
