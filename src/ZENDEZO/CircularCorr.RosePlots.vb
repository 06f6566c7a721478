' Draws rose plots from the Degree values in RoseData, either as one plot covering every group or
' as one plot per group. Both paths fill the shared LabelSubstitutes, add a note line to the notes
' panel, copy group names and (group, degree) pairs into 1-based arrays, and record a metafile
' name prefix. When interactive editing is on and GlobalSettings.IsSaved is False, the rose plot
' form is first shown modally so the user can edit the settings string. That string is then passed
' to ShowRosePlotDialog, which parses it and hands everything to RosePlotRenderer. All inputs come
' from class state shared with the rest of CircularCorr.
Option Strict Off
Option Explicit On

Imports Reporting
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class CircularCorr

	''' <summary>
	''' Single plot of all rows, with groups kept apart by their Group numbers.
	''' </summary>
	Private Sub ShowRosePlot()
		Dim InParms As LegendStructures.SpInParmsType
		Dim XYData() As LegendStructures.PlotArrayType
		Dim k As Integer
		Dim RP As RosePlotFrm


		LabelFlag = 1
		LabelSubstitutes.LabelT = StringTable.ReadString(968258)
		' The secondary title text is set only when there is more than one group, and it is
		' cleared otherwise so an earlier value does not carry over.
		If PlotSettings.NumGroups > 1 Then
			LabelSubstitutes.TextLabel2 = StringTable.ReadString(968299)
		Else
			LabelSubstitutes.TextLabel2 = ""
		End If
		LabelSubstitutes.LabelX = AxisInfo.VariableName
		LabelSubstitutes.XVar = AxisInfo.VariableName
		LabelSubstitutes.LabelY = AxisInfo.VariableName
		LabelSubstitutes.YVar = AxisInfo.VariableName
		LabelSubstitutes.LabelS = AxisInfo.WeightVariableName
		LabelSubstitutes.GroupLabel = AxisInfo.GroupVariableName
		' Variable details are loaded only for a single Y; with several Ys, zeros are passed
		' instead.
		If PlotSettings.NumYs = 1 Then
			LabelSubstitutes.LoadVariableInfo(VarSettings.VarNo, VarSettings.VarNo, 0)
		Else
			LabelSubstitutes.LoadVariableInfo(0, 0, 0)
		End If

		StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(968312))


		' With no rows nothing is drawn, although the note line above has already been written.
		If PlotSettings.N > 0 Then
			InParms.Labels = LabelSubstitutes.Clone
			InParms.NumGroups = PlotSettings.NumGroups
			InParms.NumRows = PlotSettings.N
			' Names are 1-based, so index 0 stays unused; a name stays empty when the first group
			' variable number is not positive.
			ReDim InParms.GroupName(InParms.NumGroups)
			ChartHelpers.ComputeGroupRanks(ScatterPlots(1).PD.NumGroups, ScatterPlots(1).PD.MaxGroupVars, ScatterPlots(1).PD.GroupVars, ScatterPlots(1).PD.NumGroupVars, GroupRecords)
			For GroupIndex = 1 To ScatterPlots(1).PD.NumGroups
				ValueFlag = 0
				If ScatterPlots(1).PD.GroupVars(1) > 0 Then
					RoundedValue = CInt(GroupRecords(GroupIndex).Vals(1))
					GroupLabel = ProcDataHelpers.FormatValue(GroupRecords(GroupIndex).Cache(1), FactorList(1), VarValueInt, 0, "", VariantCache)
					' Empty or Null cached values give an empty name, strings are kept as
					' formatted, and any other type is trimmed of padding.
					Select Case VarType(GroupRecords(GroupIndex).Cache(1))
						Case VariantType.Empty, VariantType.Null
							InParms.GroupName(GroupIndex) = ""
						Case VariantType.String
							InParms.GroupName(GroupIndex) = GroupLabel
						Case Else
							InParms.GroupName(GroupIndex) = VB.Trim(GroupLabel)
					End Select
				End If
			Next GroupIndex
			' Index 0 stays unused, and rows 1 to N keep their order, so XYData(k) matches
			' RoseData(k).
			ReDim XYData(PlotSettings.N)
			For k = 1 To PlotSettings.N
				With XYData(k)
					.Group = RoseData(k).Group
					.Y = RoseData(k).Degree
				End With
			Next k

			MetaFileIndex = MetaFileIndex + 1

			' Preserve keeps the names from earlier plots, giving one entry per plot drawn.
			ReDim Preserve MetaFileNames(MetaFileIndex)
			MetaFileNames(MetaFileIndex) = PathHelper.JoinStrings(StringTable.ReadString(331358), StringTable.ReadString(565155))
			InParms.MetaFileName = MetaFileNames(MetaFileIndex) 'prefix for menu
			InParms.EditInteractive = PanelObjects(PrimaryVarIndex).V(0)
			InParms.Formtype = Enums._FormType.RosePlotFrm
			' The form is fetched through AppHost each time it is used, and RP holds the same form
			' so its Input can be filled before it is shown.
			If CBool(InParms.EditInteractive) And ((GlobalSettings.IsSaved) = False) Then

				RP = AppHost.Forms.GetRosePlotFrm() 'create class
				RP.Input.SPL = InParms.Clone
				RP.Input.SPL.GraphicsInitType = 2
				RP.Input.InString = PanelObjects(PrimaryIndex).V(0)
				RP.Input.XYData = XYData.Clone
				AppHost.Forms.GetRosePlotFrm().ShowDialog()
				' The edited string is written back only when RosePlotFlag is False after the
				' dialog closes.
				If Not AppHost.Forms.GetRosePlotFrm().RosePlotFlag Then
					PanelObjects(PrimaryIndex).V(0) = RP.Input.InString
				End If
				AppHost.Forms.GetRosePlotFrm().Dispose() 'dispose class
			End If

			' Rendering happens whether or not the dialog was shown, using the stored string as
			' the dialog may have changed it.
			ShowRosePlotDialog(InParms, XYData, PanelObjects(PrimaryIndex).V(0))

		End If
	End Sub
	''' <summary>
	''' Copies the inputs into a RosePlotInType, parses the settings string into OutParms, and
	''' passes both to the renderer with a new BackgroundWorker; none of the ByRef arguments is
	''' changed.
	''' </summary>
	Private Sub ShowRosePlotDialog(ByRef InParms As LegendStructures.SpInParmsType, ByRef XYData() As LegendStructures.PlotArrayType, ByRef OutStrng As String)

		Dim ii As LegendStructures.RosePlotInType
		Dim workr As System.ComponentModel.BackgroundWorker
		Dim OutParms As LegendStructures.RosePlotType

		With ii
			.SPL = InParms.Clone
			.XYData = XYData.Clone
			.InString = OutStrng
			OutParms.Parse(OutStrng)

			workr = New System.ComponentModel.BackgroundWorker
			RosePlotRenderer.BuildRosePlot(ii, OutParms, workr)
		End With
	End Sub
	''' <summary>
	''' One plot per group, used only when there is more than one group.
	''' </summary>
	Private Sub ShowRosePlotsByGroup()
		Dim InParms As LegendStructures.SpInParmsType
		Dim XYData() As LegendStructures.PlotArrayType
		Dim k As Integer
		Dim RP As RosePlotFrm


		PlotLimit = 10

		'plot group by group
		If PlotSettings.NumGroups > 1 Then


			LabelSubstitutes.LabelT = StringTable.ReadString(968258)
			If PlotSettings.NumGroups > 1 Then
				LabelSubstitutes.TextLabel2 = StringTable.ReadString(968357)
			Else
				LabelSubstitutes.TextLabel2 = ""
			End If

			LabelSubstitutes.LabelX = AxisInfo.VariableName
			LabelSubstitutes.XVar = AxisInfo.VariableName
			LabelSubstitutes.LabelY = AxisInfo.VariableName
			LabelSubstitutes.YVar = AxisInfo.VariableName
			LabelSubstitutes.LabelS = AxisInfo.WeightVariableName
			LabelSubstitutes.GroupLabel = AxisInfo.GroupVariableName

			StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(968386))

			For CurrentGroup = 1 To PlotSettings.NumGroups
				' A fresh copy of PlotSettings is narrowed to one group, so PlotSettings itself
				' keeps the full counts.
				RoseSettings = PlotSettings.Clone

				' Groups with no observations get no plot.
				If DataValues(CurrentGroup).Observations > 0 Then

					RoseSettings.N = CInt(DataValues(CurrentGroup).Observations)
					RoseSettings.NumRows = CInt(DataValues(CurrentGroup).Observations)
					RoseSettings.NumGroups = 1
					ReDim RoseRows(RoseSettings.N)
					GroupRowCount = 0
					' Rows of the current group are copied in order and renumbered as group 1; for
					' example, with row groups 2,1,2 and CurrentGroup 2, rows 1 and 3 become
					' RoseRows 1 and 2.
					For RowLoopIndex = 1 To PlotSettings.N
						If RoseData(RowLoopIndex).Group = CurrentGroup Then
							GroupRowCount = GroupRowCount + 1
							RoseRows(GroupRowCount) = RoseData(RowLoopIndex).Clone
							RoseRows(GroupRowCount).Group = 1
						End If
					Next RowLoopIndex


					' The shared plot description is left at one group after this loop.
					ScatterPlots(1).PD.NumGroups = 1
					If RoseSettings.N > 0 Then
						InParms.Labels = LabelSubstitutes.Clone

						InParms.NumGroups = RoseSettings.NumGroups
						InParms.NumRows = RoseSettings.N
						ReDim InParms.GroupName(1)
						If PlotSettings.GroupVar > 0 Then
							AxisInfo.GroupVariableName = ProcDataHelpers.FormatValueLabel(GroupValueIndex, 0, 0, ScatterPlots(1).PD.GroupVars(1))
						End If

						ChartHelpers.ComputeGroupRanks(ScatterPlots(1).PD.NumGroups, ScatterPlots(1).PD.MaxGroupVars, ScatterPlots(1).PD.GroupVars, ScatterPlots(1).PD.NumGroupVars, GroupRecords)

						ValueFlag = 0
						If ScatterPlots(1).PD.GroupVars(1) > 0 Then
							' The label is read from the record of the current group, and it is
							' stored as the single name at index 1.
							RoundedValue = CInt(GroupRecords(CurrentGroup).Vals(1))
							GroupLabel = ProcDataHelpers.FormatValue(GroupRecords(CurrentGroup).Cache(1), FactorList(1), VarValueInt, 0, "", VariantCache)
							Select Case VarType(GroupRecords(CurrentGroup).Cache(1))
								Case VariantType.Empty, VariantType.Null
									InParms.GroupName(1) = ""
								Case VariantType.String
									InParms.GroupName(1) = GroupLabel
								Case Else
									InParms.GroupName(1) = VB.Trim(GroupLabel)
							End Select
						End If
						' The group name becomes the plot's LabelM.
						InParms.Labels.LabelM = InParms.GroupName(1)

						InParms.Labels.LoadVariableInfo(Factors(CurrentGroup).Var.VarNo, Factors(CurrentGroup).Var.VarNo, 0)

						ReDim XYData(RoseSettings.N)
						For k = 1 To RoseSettings.N
							With XYData(k)
								.Group = RoseRows(k).Group
								.Y = RoseRows(k).Degree
							End With
						Next k

						' A separate counter and name array keep these per-group names apart from
						' those of the single plot.
						MetaFileCounter = MetaFileCounter + 1
						ReDim Preserve RoseMetaFileNames(MetaFileCounter)
						RoseMetaFileNames(MetaFileCounter) = PathHelper.JoinStrings(StringTable.ReadString(331358), StringTable.ReadString(565155))
						InParms.MetaFileName = RoseMetaFileNames(MetaFileCounter) 'prefix for menu
						InParms.EditInteractive = PanelObjects(SecondaryVar).V(0)
						InParms.Formtype = Enums._FormType.RosePlotFrm
						' The secondary panel slot holds the settings string, so an edit made for
						' one group carries into the dialogs and plots of the groups that follow.
						If CBool(InParms.EditInteractive) And ((GlobalSettings.IsSaved) = False) Then

							RP = AppHost.Forms.GetRosePlotFrm() 'create class
							RP.Input.SPL = InParms.Clone
							RP.Input.SPL.GraphicsInitType = 2
							RP.Input.InString = PanelObjects(SecondaryIndex).V(0)
							RP.Input.XYData = XYData.Clone
							AppHost.Forms.GetRosePlotFrm().ShowDialog()
							If Not AppHost.Forms.GetRosePlotFrm().RosePlotFlag Then
								PanelObjects(SecondaryIndex).V(0) = RP.Input.InString
							End If
							AppHost.Forms.GetRosePlotFrm().Dispose() 'dispose class
						End If

						ShowRosePlotDialog(InParms, XYData, PanelObjects(SecondaryIndex).V(0))
					End If
				End If
			Next CurrentGroup
		End If


	End Sub

End Class

End Namespace
