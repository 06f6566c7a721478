Imports ZENDEZO.Enums
Imports Reporting.LegendStructures
Imports ZENDEZO
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9
#Region " Variables Defined "

#End Region

	Private Sub BuildScatterPlot()
		'----------------------------------------------------
		'   Purpose: Creates the scatter plot of the first
		'            variable vs. the second.
		'      Note: Uses form variables directly.
		'----------------------------------------------------
		Dim ci As SpInParmsType
		Dim e() As PlotArrayType

		' With no rows nothing is drawn and no report section is added.
		If (_rowCount < 1) Then Exit Sub

		'  Set formtype.
		ci.Formtype = _FormType.ScatPlotFrm1

		'  Set # row/column variables for this plot.
		ci.VariableLabels = VariableIndex

		'  Set EditInteractive #.
		ci.EditInteractive = CInt(_panelObjects(65).V(0))

		'  Set overlay.
		ci.Overlay = 0

		'  Add groups here and their symbol string.
		ci.NumGroups = 2
		' GroupName is 1-based to match the Group values 1 and 2 given to each point.
		ReDim ci.GroupName(ci.NumGroups)
		ci.GroupName(1) = StringTable.ReadString(28406)
		ci.GroupName(2) = StringTable.ReadString(20632)

		'  Get labels.
		ci.Labels.XVar = ProcDataHelpers.GetVarDisplayName(_factors(1), VariableIndex, 0)
		ci.Labels.YVar = ProcDataHelpers.GetVarDisplayName(_factors(2), VariableIndex, 0)

		'   Define plot title.
		ci.Labels.LabelT = StringTable.ReadString(935230) & ci.Labels.XVar & StringTable.ReadString(536181) & ci.Labels.YVar

		'  Set the data label.  0=do not display.
		ci.DataLabelVar = 0

		'  Adjust row and column labels.
		ci.Labels.LabelX = ci.Labels.XVar
		ci.Labels.LabelY = ci.Labels.YVar
		ci.Labels.TextLabel1 = ""
		ci.Labels.TextLabel2 = ""
		ci.Labels.GroupLabel = StringTable.ReadString(999197)

		ci.OutMsg = ci.Labels.LabelT

		' The first plot passes the variable numbers of both factors, while the difference plot
		' passes zeros.
		ci.Labels.LoadVariableInfo(_factors(1).Var.VarNo, _factors(2).Var.VarNo, 0)


		'  The types of graph pieces used in this graph are defined from the user's perspective.
		ci.PlotSubType = _panelObjects(64).PlotSubType
		ci.ShowRadiusPct = _panelObjects(64).ShowRadiusPct
		ci.ShowAlpha = _panelObjects(64).ShowAlpha
		ci.ShowNoInt = _panelObjects(64).ShowNoInt


		' Copy the array data to the two arrays used by Plot and ScatterPlot
		ci.NumRows = _rowCount
		' The arrays are 1-based, so index 0 of e stays unused and rows 1 through _rowCount are
		' filled.
		ReDim e(ci.NumRows)
		' DecimalPlaces is a form field, so this loop overwrites it and leaves it at _rowCount + 1
		' afterwards.
		For DecimalPlaces = 1 To _rowCount
			' Both branches plot the same X and Y, so Kind only picks the group. Kind 1 goes to
			' group 1 and every other value goes to group 2.
			If Rows(DecimalPlaces).Kind = 1 Then
				e(DecimalPlaces).X = Rows(DecimalPlaces).MinimumValue
				e(DecimalPlaces).Y = Rows(DecimalPlaces).MaximumValue
				e(DecimalPlaces).Group = 1
			Else
				e(DecimalPlaces).X = Rows(DecimalPlaces).MinimumValue
				e(DecimalPlaces).Y = Rows(DecimalPlaces).MaximumValue
				e(DecimalPlaces).Group = 2
			End If
			' Each point is labelled with its row number.
			e(DecimalPlaces).Text = DecimalPlaces.ToString
			e(DecimalPlaces).W = 1.0#
			e(DecimalPlaces).F = 1.0#
		Next DecimalPlaces

		'  Check that we have enough intervals to draw the plot
		ColumnIndex = 0
		If _rowCount > 0 Then
			ci.NumRows = _rowCount
			PlotRenderer3.ShowScatterPlotDialog(ci, e, ColumnIndex, Headers, _panelObjects(64).V(0), _panelForm)
		End If

		'  Add the message to the output report.
		If (ColumnIndex > 0) Then
			HeTestOptions.FirstSectionTitle = 1
			' And evaluates all three conditions, so Curves(1) and Curves(2) must exist even when
			' ColumnWidth is zero.
			If Curves(1).Minimum.Value > 0.0# And Curves(2).Minimum.Value > 0.0# And ColumnWidth <> 0 Then
				' The whole note goes into element 1 and element 0 stays unused.
				ReDim _messageParts(1)
				_messageParts(1) = StringTable.ReadString(1010459)
				_messageParts(1) &= StringTable.ReadString(1010492)
				_messageParts(1) &= StringTable.ReadString(1010638)
				_messageParts(1) &= StringTable.ReadString(1010808)
			End If
			Call AutoReportModule.RestoreState(ColumnIndex, StringTable.ReadString(638884), 1, _messageParts, 0, 24, 24, 9, Headers, _rulerCount, SecondNames, _rulers, _sectionLists, HeTestOptions)
		End If

	End Sub

	Private Sub BuildDifferenceScatterPlot()
		'----------------------------------------------------
		'   Purpose: Creates the scatter plot of the
		'            differences vs. the sums.
		'      Note: Uses form variables directly.
		'----------------------------------------------------
		Dim ci As SpInParmsType
		Dim e() As PlotArrayType

		If (_rowCount < 1) Then Exit Sub

		'  Set formtype.
		ci.Formtype = _FormType.ScatPlotFrm1

		'  Set # row/column variables for this plot.
		ci.VariableLabels = VariableIndex

		'  Set EditInteractive #.
		ci.EditInteractive = CInt(_panelObjects(53).V(0))

		'  Set overlay.
		ci.Overlay = 0

		'  Add groups here and their symbol string.
		ci.NumGroups = 2
		ReDim ci.GroupName(ci.NumGroups)
		ci.GroupName(1) = StringTable.ReadString(28406)
		ci.GroupName(2) = StringTable.ReadString(20632)

		'  Get labels.
		ci.Labels.XVar = StringTable.ReadString(1010919) & Curves(1).Label & StringTable.ReadString(293499) & Curves(2).Label & StringTable.ReadString(37224)
		ci.Labels.YVar = StringTable.ReadString(1010930) & Curves(1).Label & StringTable.ReadString(1753) & Curves(2).Label & StringTable.ReadString(37224)

		'   Define plot title.
		ci.Labels.LabelT = StringTable.ReadString(935230) & ci.Labels.XVar & StringTable.ReadString(536181) & ci.Labels.YVar

		'  Set the data label.  0=do not display.
		ci.DataLabelVar = 0

		'  Adjust row and column labels.
		ci.Labels.LabelX = ci.Labels.XVar
		ci.Labels.LabelY = ci.Labels.YVar
		ci.Labels.TextLabel1 = ""
		ci.Labels.TextLabel2 = ""
		ci.Labels.GroupLabel = StringTable.ReadString(999197)

		ci.OutMsg = ci.Labels.LabelT

		'  Set the last three items to zero to indicate that we are no longer using these parameters.
		ci.Labels.LoadVariableInfo(0, 0, 0)


		'  The types of graph pieces used in this graph are defined from the user's perspective.
		ci.PlotSubType = _panelObjects(52).PlotSubType
		ci.ShowRadiusPct = _panelObjects(52).ShowRadiusPct
		ci.ShowAlpha = _panelObjects(52).ShowAlpha
		ci.ShowNoInt = _panelObjects(52).ShowNoInt


		' Copy the array data to the two arrays used by Plot and ScatterPlot
		ci.NumRows = _rowCount
		ReDim e(ci.NumRows)
		For DecimalPlaces = 1 To _rowCount
			e(DecimalPlaces).Text = DecimalPlaces.ToString
			e(DecimalPlaces).W = 1.0#
			e(DecimalPlaces).F = 1.0#
			' X is the sum of the pair, and Y is a difference whose sign depends on Kind. For
			' example, Min 3 and Max 5 give X = 8, with Y = -2 for Kind 1 and Y = 2 otherwise.
			e(DecimalPlaces).X = Rows(DecimalPlaces).MinimumValue + Rows(DecimalPlaces).MaximumValue
			If Rows(DecimalPlaces).Kind = 1 Then
				e(DecimalPlaces).Y = Rows(DecimalPlaces).MinimumValue - Rows(DecimalPlaces).MaximumValue
				e(DecimalPlaces).Group = 1
			Else
				e(DecimalPlaces).Y = Rows(DecimalPlaces).MaximumValue - Rows(DecimalPlaces).MinimumValue
				e(DecimalPlaces).Group = 2
			End If
		Next DecimalPlaces


		'  Check that we have enough intervals to draw the plot
		ColumnIndex = 0
		If _rowCount > 0 Then
			PlotRenderer3.ShowScatterPlotDialog(ci, e, ColumnIndex, Headers, _panelObjects(52).V(0), _panelForm)
		End If

		'  Add the message to the output report.
		If (ColumnIndex > 0) Then
			HeTestOptions.FirstSectionTitle = 1
			' This uses the same condition as the first plot, but the note here is a longer text.
			If Curves(1).Minimum.Value > 0.0# And Curves(2).Minimum.Value > 0.0# And ColumnWidth <> 0 Then
				ReDim _messageParts(1)
				_messageParts(1) = StringTable.ReadString(1010955)
				_messageParts(1) &= StringTable.ReadString(1011155)
				_messageParts(1) &= StringTable.ReadString(1011347)
				_messageParts(1) &= StringTable.ReadString(1011539)
				_messageParts(1) &= StringTable.ReadString(1011673)
				_messageParts(1) &= StringTable.ReadString(1011815)
				_messageParts(1) &= StringTable.ReadString(1012005)
				_messageParts(1) &= StringTable.ReadString(1012173)
				_messageParts(1) &= StringTable.ReadString(1012343)
				_messageParts(1) &= StringTable.ReadString(1012434)
				_messageParts(1) &= StringTable.ReadString(1012600)
				_messageParts(1) &= StringTable.ReadString(1012691)
				_messageParts(1) &= StringTable.ReadString(1012855)
				_messageParts(1) &= StringTable.ReadString(1013021)
				_messageParts(1) &= StringTable.ReadString(1013215)
			End If
			Call AutoReportModule.RestoreState(ColumnIndex, StringTable.ReadString(884661), 1, _messageParts, 0, 21, 21, 9, Headers, _rulerCount, SecondNames, _rulers, _sectionLists, HeTestOptions)
		End If

	End Sub
End Class
End Namespace
