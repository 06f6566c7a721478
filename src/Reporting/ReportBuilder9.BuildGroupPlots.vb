' Builds up to two scatter plots of each row's minimum and maximum values, one per row Kind, then
' adds them and a note to the report. Rows are first counted by Kind into N2, which sizes each
' plot's group names and point array. One SpInParmsType is reused for both plots. Its display
' options come from panel object 43 and its edit flag from panel object 44. The report section is
' written only when ColumnIndex is above zero after the dialogs.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9

	Private Sub BuildGroupPlots()
		Dim N As Integer = Nothing
		Dim N2(2) As Integer
		Dim SI As New LegendStructures.SpInParmsType
		Dim aSI() As LegendStructures.PlotArrayType

		'Write the data for the Scatter Points procedure.
		'Do each group scatter plot.
		If _rowCount < 1 Then
			' With no rows there is nothing to count or plot, so no dialog or report section is
			' produced.
			Exit Sub
		End If

		'First, find the number in each category.
		For DecimalPlaces = 1 To _rowCount
			' Kind 1 rows are counted for the first plot and any other Kind is counted in N2(2).
			If Rows(DecimalPlaces).Kind = 1 Then
				N2(1) += 1
			Else
				N2(2) += 1
			End If
		Next DecimalPlaces

		' ColumnIndex starts at zero and is passed to each dialog call, and the section at the end
		' is added only if it is above zero afterward.
		ColumnIndex = 0
		N = 0
        For I2 = 1 To 2
            SI.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            SI.VariableLabels = VariableIndex
            SI.EditInteractive = CInt(_panelObjects(44).V(0))
            SI.Overlay = 0
            'Set the scatter points to cluster plots with N2(I2) groups.
            SI.NumGroups = N2(I2)
            ReDim SI.GroupName(N2(I2))
            SI.Labels.XVar = "Case Number"
            SI.Labels.YVar = "Value"
            SI.Labels.LabelT = "Iteration " + I2.ToString
            SI.DataLabelVar = 0
            SI.Labels.LabelX = SI.Labels.XVar
            SI.Labels.LabelY = SI.Labels.YVar
            SI.Labels.TextLabel1 = ""
            SI.Labels.TextLabel2 = ""
            SI.Labels.GroupLabel = "Group"
            SI.OutMsg = SI.Labels.LabelT

            SI.Labels.LoadVariableInfo(0, 0, 0)
            With _panelObjects(43)
                SI.PlotSubType = .PlotSubType
                SI.ShowRadiusPct = .ShowRadiusPct
                SI.ShowAlpha = .ShowAlpha
                SI.ShowNoInt = .ShowNoInt
            End With

            ' Each row adds two points, so three Kind 1 rows give NumRows 6 and aSI indices 1 to
            ' 6, with index 0 unused.
            SI.NumRows = N2(I2) * 2
            ReDim aSI(SI.NumRows)
            Statistic = 0
            N = 0
            For DecimalPlaces = 1 To _rowCount
                If Rows(DecimalPlaces).Kind = I2 Then
                    Statistic += 1
                    N += 1
                    ' N numbers the groups 1, 2, 3 within this plot, one group per matching row,
                    ' named by the row's Count.
                    SI.GroupName(N) = Rows(DecimalPlaces).Count.ToString
                    ' The pair puts the row's minimum at X = 1 and its maximum at X = 2, both
                    ' under the same group number.
                    With aSI(CInt(Statistic))
                        .Text = Rows(DecimalPlaces).Count.ToString
                        .W = 1
                        .F = 1
                        .X = 1
                        .Y = Rows(DecimalPlaces).MinimumValue
                        .Group = N
                    End With
                    Statistic += 1
                    With aSI(CInt(Statistic))
                        .Text = Rows(DecimalPlaces).Count.ToString
                        .W = 1
                        .F = 1
                        .X = 2
                        .Y = Rows(DecimalPlaces).MaximumValue
                        .Group = N
                    End With
                End If
            Next DecimalPlaces

            ' NumRows is reset to the points actually written, and a Kind with no matching rows
            ' shows no dialog.
            If Statistic > 0 Then
                SI.NumRows = CInt(Statistic)
                'Draw the scatter plots with either confidence or prediction ellipses.
                PlotRenderer3.ShowScatterPlotDialog(SI, aSI, ColumnIndex, Headers, _panelObjects(43).V(0), _panelForm)
            End If
        Next I2

		If ColumnIndex > 0 Then
			HeTestOptions.FirstSectionTitle = 1
			If Curves(1).Minimum.Value > 0 And
			Curves(2).Minimum.Value > 0 And
			ColumnWidth <> 0 Then
				' The note is built only when both curves have a positive minimum and ColumnWidth
				' is nonzero; otherwise _messageParts keeps its earlier contents.
				ReDim _messageParts(1)
				_messageParts(1) = "Note that the first group is in the top left corner.  The second is in the bottom right corner.  "
				_messageParts(1) &= "The gray ellipse reports the range of the data, as before.  But, the two black ellipses report the 95% confidence ellipses for the mean of the two groups."
				_messageParts(1) &= StringTable.ReadString(1013998)
				_messageParts(1) &= StringTable.ReadString(1014063)
				_messageParts(1) &= StringTable.ReadString(1014215)
				_messageParts(1) &= StringTable.ReadString(1014401)
				_messageParts(1) &= StringTable.ReadString(1014613)
				_messageParts(1) &= StringTable.ReadString(1014781)
				_messageParts(1) &= StringTable.ReadString(1015015)
				_messageParts(1) &= StringTable.ReadString(1015211)
				_messageParts(1) &= StringTable.ReadString(1015361)
			End If
			' Hands the plots' message and section settings to the report under the "Group Scatter
			' Plots" title.
			AutoReportModule.RestoreState(ColumnIndex, "Group Scatter Plots", 1,
			_messageParts, 0, 22, 22,
			9, Headers, _rulerCount, SecondNames, _rulers, _sectionLists, HeTestOptions)
		End If

	End Sub
End Class
End Namespace
