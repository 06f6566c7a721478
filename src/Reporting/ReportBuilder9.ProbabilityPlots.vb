' Two routines each fill a legend parameter block and a plot array from the class's shared state,
' show a modal plot dialog, and add a report section through AutoReportModule.RestoreState only
' when the dialog leaves ColumnIndex above zero. BuildScatterPlot2 plots the first two points of
' two curves as four fixed rows. BuildProbabilityPlot splits Rows by Kind into two sorted lists of
' differences and plots them as two groups. Both zero ColumnIndex before the dialog, so only a
' value the dialog sets triggers the section.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9

#Region "Analysis Calls"

	Private Sub BuildScatterPlot2()

		Dim Params As LegendStructures.SpInParmsType
		Params.Formtype = _FormType.ScatPlotFrm1
		Params.VariableLabels = VariableIndex
		Params.EditInteractive = CInt(_panelObjects(35).V(0))
		Params.Overlay = 0
		Params.NumGroups = 2
		' ReDim to NumGroups gives slots 0 to 2; groups are addressed from 1, so slot 0 stays
		' unused.
		ReDim Params.GroupName(Params.NumGroups)
		Params.GroupName(1) = Curves(1).Label
		Params.GroupName(2) = Curves(2).Label
		Params.Labels.XVar = StringTable.ReadString(852124)
		Params.Labels.YVar = StringTable.ReadString(825373)
		Dim PlotArray() As LegendStructures.PlotArrayType
		' The title joins fixed fragments around the X and Y names, so XVar and YVar must be
		' assigned first.
		Params.Labels.LabelT = StringTable.ReadString(935230) & Params.Labels.XVar & StringTable.ReadString(536181) & Params.Labels.YVar & StringTable.ReadString(1007615)
		Params.DataLabelVar = 0
		Params.Labels.LabelX = Params.Labels.XVar
		Params.Labels.LabelY = Params.Labels.YVar
		Params.Labels.TextLabel1 = ""
		Params.Labels.TextLabel2 = ""
		Params.Labels.GroupLabel = StringTable.ReadString(687815)
		Params.OutMsg = Params.Labels.LabelT
		Params.Labels.LoadVariableInfo(0, 0, 0)

		With _panelObjects(34)
			Params.PlotSubType = .PlotSubType
			Params.ShowRadiusPct = .ShowRadiusPct
			Params.ShowAlpha = .ShowAlpha
			Params.ShowNoInt = .ShowNoInt
		End With

		Params.NumRows = 4
		' Rows are addressed 1 to 4; slot 0 is left empty.
		ReDim PlotArray(Params.NumRows)

		' Groups cross the curves: rows 1 and 4 (curve 1 point 1, curve 2 point 2) are group 1,
		' rows 2 and 3 are group 2. X is the point's position, 1 or 2.
		With PlotArray(1)
			.Text = ProcDataHelpers.GetVarDisplayName(_factors(1), VariableIndex, 0)
			.W = 1
			.F = 1
			.X = 1
			.Y = Curves(1).Points(1).Value
			.Group = 1
		End With

		With PlotArray(2)
			.Text = ProcDataHelpers.GetVarDisplayName(_factors(2), VariableIndex, 0)
			.W = 1
			.F = 1
			.X = 2
			.Y = Curves(1).Points(2).Value
			.Group = 2
		End With

		With PlotArray(3)
			.Text = ProcDataHelpers.GetVarDisplayName(_factors(1), VariableIndex, 0)
			.W = 1
			.F = 1
			.X = 1
			.Y = Curves(2).Points(1).Value
			.Group = 2
		End With

		With PlotArray(4)
			.Text = ProcDataHelpers.GetVarDisplayName(_factors(2), VariableIndex, 0)
			.W = 1
			.F = 1
			.X = 2
			.Y = Curves(2).Points(2).Value
			.Group = 1
		End With

		ColumnIndex = 0
		PlotRenderer3.ShowScatterPlotDialog(Params, PlotArray, ColumnIndex, Headers, _panelObjects(34).V(0), _panelForm)

		If ColumnIndex > 0 Then
			HeTestOptions.FirstSectionTitle = 1
			' And evaluates all three tests. If any fails, _messageParts keeps whatever it already
			' held when passed below.
			If Curves(1).Minimum.Value > 0 And Curves(2).Minimum.Value > 0 And ColumnWidth <> 0 Then
				ReDim _messageParts(1)
				_messageParts(1) = StringTable.ReadString(1007642)
				_messageParts(1) &= StringTable.ReadString(1007836)
				_messageParts(1) &= StringTable.ReadString(1007955)
				_messageParts(1) &= StringTable.ReadString(1008131)
				_messageParts(1) &= StringTable.ReadString(1008321)
				_messageParts(1) &= StringTable.ReadString(1008501)
				_messageParts(1) &= StringTable.ReadString(1008679)
			End If
			AutoReportModule.RestoreState(ColumnIndex, StringTable.ReadString(884596), 1, _messageParts, 0, 20, 20, 9, Headers, _rulerCount, SecondNames, _rulers, _sectionLists, HeTestOptions)
		End If

	End Sub

	Private Sub BuildProbabilityPlot()

		' Plot settings come from panel 73, while EditInteractive is read from panel 74.
		Dim PanelIndex As Integer = 73
		Dim Params As LegendStructures.SpInParmsType
		Params.EditInteractive = CInt(_panelObjects(74).V(0))
		Params.VariableLabels = VariableIndex
		Params.Formtype = _FormType.ProbPlotFrm
		Params.Overlay = 0
		Params.PlotSubType = _panelObjects(PanelIndex).PlotSubType
		Params.ShowRadiusPct = _panelObjects(PanelIndex).ShowRadiusPct
		Params.ShowNoInt = _panelObjects(PanelIndex).ShowNoInt
		Params.ShowAlpha = _panelObjects(PanelIndex).ShowAlpha
		Params.NumGroups = 2
		ReDim Params.GroupName(Params.NumGroups)
		Params.GroupName(1) = StringTable.ReadString(1008744)
		Params.GroupName(2) = StringTable.ReadString(1008755)
		Params.NumRows = _rowCount
		Params.Labels.LabelX = StringTable.ReadString(570418)
		Params.Labels.LabelY = StringTable.ReadString(120202)
		Params.Labels.XVar = Params.Labels.LabelX
		Params.Labels.YVar = Params.Labels.LabelY
		Params.Labels.LabelT = StringTable.ReadString(1008766)
		Params.Labels.TextLabel2 = ""
		Params.Labels.TextLabel1 = ""
		Params.Labels.GroupLabel = StringTable.ReadString(999197)

		' IterationCount counts Kind 1 rows and MaxIterations counts all other rows; they are
		' reused here as list lengths.
		IterationCount = 0
		MaxIterations = 0
		' Both lists are sized to _rowCount so either can hold every row.
		ReDim XValues(_rowCount)
		ReDim YValues(_rowCount)
		Dim PlotArray() As LegendStructures.PlotArrayType

		' Example: Kinds 1, 2, 1 with MinimumValue minus MaximumValue of 3, 5, -1 give XValues 3,
		' -1 and YValues 5.
		For DecimalPlaces = 1 To _rowCount
			If Rows(DecimalPlaces).Kind = 1 Then
				IterationCount = IterationCount + 1
				XValues(IterationCount) = Rows(DecimalPlaces).MinimumValue - Rows(DecimalPlaces).MaximumValue
			Else
				MaxIterations = MaxIterations + 1
				YValues(MaxIterations) = Rows(DecimalPlaces).MinimumValue - Rows(DecimalPlaces).MaximumValue
			End If
		Next

		' Each list is sorted using its own count, so plot rows follow the sorted order.
		ArraySorter.SortLeadingDoubles(IterationCount, XValues)
		ArraySorter.SortLeadingDoubles(MaxIterations, YValues)

		Statistic = 0
		ReDim PlotArray(_rowCount)

		' X and Y get the same value, and Row is the position in the sorted list, not the source
		' row.
		For DecimalPlaces = 1 To IterationCount
			Statistic = Statistic + 1
			With PlotArray(CInt(Statistic))
				.X = XValues(DecimalPlaces)
				.Y = XValues(DecimalPlaces)
				.Group = 1
				.F = 1
				.W = 1
				.Row = CInt(DecimalPlaces.ToString())
			End With
		Next

		For DecimalPlaces = 1 To MaxIterations
			' Statistic keeps counting from the first loop, so group 2 entries follow group 1 in
			' PlotArray.
			Statistic = Statistic + 1
			With PlotArray(CInt(Statistic))
				.X = YValues(DecimalPlaces)
				.Y = YValues(DecimalPlaces)
				.Group = 2
				.F = 1
				.W = 1
				.Row = CInt(DecimalPlaces.ToString())
			End With
		Next

		ColumnIndex = 0
		' With no rows nothing is plotted, ColumnIndex stays 0 and no section is added.
		If Statistic > 0 Then
			Params.NumRows = CInt(Statistic)
			AxisLabelRenderer.ShowProbPlotDialog(Params, PlotArray, ColumnIndex, Headers, _panelObjects(PanelIndex).V(0), _panelObjects(PanelIndex).PlotSubType, _panelForm)
		End If

		If ColumnIndex > 0 Then
			HeTestOptions.FirstSectionTitle = 1
			' The condition tests Curves and ColumnWidth, not the rows plotted here, in the same
			' way as the scatter plot.
			If Curves(1).Minimum.Value > 0 And Curves(2).Minimum.Value > 0 And ColumnWidth <> 0 Then
				ReDim _messageParts(1)
				_messageParts(1) = StringTable.ReadString(1008837)
				_messageParts(1) &= StringTable.ReadString(1009033)
				_messageParts(1) &= StringTable.ReadString(1009221)
				_messageParts(1) &= StringTable.ReadString(1009357)
				_messageParts(1) &= StringTable.ReadString(1009535)
				_messageParts(1) &= StringTable.ReadString(1009715)
				_messageParts(1) &= StringTable.ReadString(1009768)
				_messageParts(1) &= StringTable.ReadString(1009962)
				_messageParts(1) &= StringTable.ReadString(1010144)
				_messageParts(1) &= StringTable.ReadString(1010338)
			End If
			AutoReportModule.RestoreState(ColumnIndex, StringTable.ReadString(598701), 1, _messageParts, 0, 23, 23, 9, Headers, _rulerCount, SecondNames, _rulers, _sectionLists, HeTestOptions)
		End If

	End Sub

#End Region

End Class
End Namespace
