Namespace Reporting
	''' <summary>
	''' The box, dot, percentile, density, error-bar, histogram and combo plots of the procedure
	''' window (PlotButtonLayout.BuildPlotControls lays out their panels). Reads the variables of
	''' slot 1, the grouping variables of slots 2 and 3 and the label variable of slot 6 from the
	''' data window into the box-plot input, and draws it with LegendDrawing.RunBoxPlot, which opens
	''' BoxPlotFrm when the panel asks to edit the plot during the run. The shared steps that read
	''' panel variables and data rows serve the other plot procedures too.
	''' </summary>
	Friend NotInheritable Class BoxPlotBuilder5
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim formType As ZENDEZO.Enums._FormType
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub InitializeForm(ByVal formType As ZENDEZO.Enums._FormType, ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Me.formType = formType
			Me.panelObjs = panelObjs
			Me.panel = panel
			RunPlotSteps(AddressOf DrawPlot)
		End Sub

		''' <summary>
		''' A panel that names no variables, more than one grouping variable, or a grouping variable
		''' beside several variables stops with a message, as PlotDataBuilder stops.
		''' </summary>
		Private Sub DrawPlot()
			Dim plotIn As LegendDrawing.BoxPlotInStructure
			Dim yFactors As Factors.FactorType() = Nothing
			Dim group1 As Factors.FactorType() = Nothing
			Dim group2 As Factors.FactorType() = Nothing
			Dim labelVar As Factors.FactorType() = Nothing
			Dim numY, numG1, numG2, numLabel, varLabelMode, valueLabelMode As Integer

			numY = ReadVariables(panelObjs, yFactors, varLabelMode, valueLabelMode)
			If numY < 1 Then Return
			ProcDataHelpers.InitializeFactors(panelObjs(2).V(0), 0, 0, numG1, group1)
			' As in PlotButtonLayout.BuildPlotControls, slot 3, the second grouping variable, is laid
			' out only for the double variants, and slot 6, the label variable, only for the box and
			' combo plots.
			Dim plotType As ZENDEZO.Enums._FormType = formType
			Select Case plotType
				Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.ComboFrm2
					ProcDataHelpers.InitializeFactors(panelObjs(3).V(0), 0, 0, numG2, group2)
					ProcDataHelpers.InitializeFactors(panelObjs(6).V(0), 0, 0, numLabel, labelVar)
				Case ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._FormType.ComboFrm1
					ProcDataHelpers.InitializeFactors(panelObjs(6).V(0), 0, 0, numLabel, labelVar)
				Case ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm2
					ProcDataHelpers.InitializeFactors(panelObjs(3).V(0), 0, 0, numG2, group2)
			End Select
			If numG1 > 1 Or numG2 > 1 Then
				SeriesModule.ShowFatalMessage(StringTable.ReadString(937248))
				Return
			End If
			If numG1 + numG2 > 0 And numY > 1 Then
				SeriesModule.ShowFatalMessage(StringTable.ReadString(937347))
				Return
			End If

			LoadGroupedData(yFactors, numY, If(numG1 > 0, group1(1), Nothing), numG1, If(numG2 > 0, group2(1), Nothing), numG2, If(numLabel > 0, labelVar(1), Nothing), numLabel, varLabelMode, valueLabelMode, plotIn)
			plotIn.SPL.Formtype = plotType
			plotIn.SPL.GraphicsInitType = 2
			plotIn.SPL.EditInteractive = CInt(panelObjs(22).V(0))
			plotIn.SPL.OutMsg = plotIn.SPL.Labels.LabelT
			ChartHelpers.PollForCancel()
			LegendDrawing.RunBoxPlot(panelObjs(21), plotIn, plotCount, plotNames, panel)
		End Sub

		''' <summary>
		''' Runs a plot procedure's steps under the wait cursor, as the procedures run theirs: a
		''' runtime error shows the error message, and the cursor is restored at the end.
		''' </summary>
		Friend Shared Sub RunPlotSteps(ByVal steps As Action)
			Cursor.Current = Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0
			Try
				steps()
			Catch
				Cursor.Current = Cursors.Default
				SeriesModule.ShowErrorMessage()
			End Try
			Cursor.Current = Cursors.Default
		End Sub

		''' <summary>
		''' Reads the variables of slot 1 and the label modes; returns their number. With none it
		''' shows PlotDataBuilder's message.
		''' </summary>
		Friend Shared Function ReadVariables(ByVal panelObjs As Reporting2.PanelObjType(), ByRef yFactors As Factors.FactorType(), ByRef varLabelMode As Integer, ByRef valueLabelMode As Integer) As Integer
			Dim numY As Integer
			ListSamples.LoadDefaultSizes(varLabelMode, valueLabelMode)
			ProcDataHelpers.InitializeFactors(panelObjs(1).V(0), 0, 0, numY, yFactors)
			If numY < 1 Then SeriesModule.ShowFatalMessage(StringTable.ReadString(937102))
			Return numY
		End Function

		''' <summary>
		''' Draws one plot of each variable in slot 1: draw receives the variable, its values on the
		''' shown rows where it is present (1..n), n, its display name and the variable-label mode.
		''' </summary>
		Friend Shared Sub PlotEachVariable(ByVal panelObjs As Reporting2.PanelObjType(), ByVal draw As Action(Of Factors.FactorType, Double(), Integer, String, Integer))
			Dim yFactors As Factors.FactorType() = Nothing
			Dim values As Double() = Nothing
			Dim numY, varLabelMode, valueLabelMode As Integer

			numY = ReadVariables(panelObjs, yFactors, varLabelMode, valueLabelMode)
			For k As Integer = 1 To numY
				Dim count As Integer = ReadValues(yFactors(k), values)
				draw(yFactors(k), values, count, ProcDataHelpers.GetVarDisplayName(yFactors(k), varLabelMode, 0), varLabelMode)
				ChartHelpers.PollForCancel()
			Next
		End Sub


		''' <summary>
		''' Fills plotIn with one point per shown row and variable: the value in Y (and X), the
		''' first grouping level (or, without one, the variable's position) in Grp1, the second
		''' grouping level in Grp2, and the label variable's value (or the row number) in Text.
		''' Rows whose grouping value is missing are left out, as PlotDataBuilder leaves them out.
		''' Groups are numbered first factor major, as BarChartRenderer.InitThreeWayData numbers them.
		''' </summary>
		Friend Shared Sub LoadGroupedData(ByRef yFactors As Factors.FactorType(), ByVal numY As Integer, ByVal group1 As Factors.FactorType, ByVal numG1 As Integer, ByVal group2 As Factors.FactorType, ByVal numG2 As Integer, ByVal labelVar As Factors.FactorType, ByVal numLabel As Integer, ByVal varLabelMode As Integer, ByVal valueLabelMode As Integer, ByRef plotIn As LegendDrawing.BoxPlotInStructure)
			Dim levels1 As Object() = Nothing, levels2 As Object() = Nothing
			Dim names1 As String() = Nothing, names2 As String() = Nothing
			Dim cells As Object(,) = Nothing
			Dim missing As Boolean(,) = Nothing
			Dim rowNumbers As Integer() = Nothing
			Dim k, row, level1, level2, point As Integer

			' Read order: grouping and label variables first (as text), then the variables.
			Dim textCount As Integer = numG1 + numG2 + numLabel
			Dim allFactors As Factors.FactorType() = New Factors.FactorType(textCount + numY) {}
			If numG1 > 0 Then allFactors(1) = group1
			If numG2 > 0 Then allFactors(numG1 + 1) = group2
			If numLabel > 0 Then allFactors(numG1 + numG2 + 1) = labelVar
			For k = 1 To numY
				allFactors(textCount + k) = yFactors(k)
			Next
			Dim numRows As Integer = ReadPanelRows(textCount + numY, allFactors, textCount, cells, missing, rowNumbers)

			With plotIn.SPL
				.VariableLabels = varLabelMode
				If numG1 > 0 Then
					.NumGrp1s = LoadLevels(group1, valueLabelMode, levels1, names1)
					.Labels.LabelX = ProcDataHelpers.GetVarDisplayName(group1, varLabelMode, 0)
				Else
					.NumGrp1s = numY
					names1 = New String(numY) {}
					For k = 1 To numY
						names1(k) = ProcDataHelpers.GetVarDisplayName(yFactors(k), varLabelMode, 0)
					Next
					.Labels.LabelX = StringTable.ReadString(853657)
				End If
				If numG2 > 0 Then
					.NumGrp2s = LoadLevels(group2, valueLabelMode, levels2, names2)
					.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(group2, varLabelMode, 0)
				Else
					.NumGrp2s = 1
					names2 = New String(1) {}
					.Labels.GroupLabel = .Labels.LabelX
				End If
				.NumGroups = .NumGrp1s * .NumGrp2s
				ReDim .GroupName(.NumGroups)
				ReDim .Grp1Name(.NumGrp1s)
				ReDim .Grp2Name(.NumGrp2s)
				For k = 1 To .NumGrp1s
					.Grp1Name(k) = names1(k)
					If numG2 = 0 Then .GroupName(k) = names1(k)
				Next
				For k = 1 To .NumGrp2s
					.Grp2Name(k) = names2(k)
					If numG2 > 0 Then .GroupName(k) = names2(k)
				Next
				If numY = 1 Then
					.Labels.LabelY = ProcDataHelpers.GetVarDisplayName(yFactors(1), varLabelMode, 0)
					.Labels.LoadVariableInfo(0, yFactors(1).Var.VarNo, 0)
				Else
					.Labels.LabelY = StringTable.ReadString(306735)
				End If
				.Labels.YVar = .Labels.LabelY
				.Labels.XVar = .Labels.LabelX
				.Labels.LabelT = .Labels.LabelY & StringTable.ReadString(536181) & .Labels.LabelX
			End With

			plotIn.XYData = New LegendStructures.PlotArrayType(numRows * numY) {}
			point = 0
			For row = 1 To numRows
				level1 = 1
				level2 = 1
				If numG1 > 0 Then level1 = If(missing(row, 1), 0, FindLevel(cells(row, 1), plotIn.SPL.NumGrp1s, levels1))
				If numG2 > 0 Then level2 = If(missing(row, numG1 + 1), 0, FindLevel(cells(row, numG1 + 1), plotIn.SPL.NumGrp2s, levels2))
				If level1 > 0 And level2 > 0 Then
					For k = 1 To numY
						If Not missing(row, textCount + k) Then
							point += 1
							With plotIn.XYData(point)
								' With several variables the group is the variable's position.
								.Grp1 = If(numG1 > 0, level1, k)
								.Grp2 = level2
								.Group = plotIn.SPL.NumGrp2s * (.Grp1 - 1) + .Grp2
								.F = 1.0#
								.W = 1.0#
								.Y = CDbl(cells(row, textCount + k))
								.X = .Y
								If numLabel > 0 AndAlso Not missing(row, textCount) Then
									.Text = CStr(cells(row, textCount))
								Else
									.Text = CStr(rowNumbers(row))
								End If
							End With
						End If
					Next
				End If
			Next
			plotIn.SPL.NumRows = point
			ReDim Preserve plotIn.XYData(point)
		End Sub

		''' <summary>
		''' Reads the given factors on every row the data window's filter shows, as PlotDataBuilder
		''' reads its variables: cells(n, k) holds factor k's value on the n-th row kept, missing(n,
		''' k) whether it is missing there, rowNumbers(n) the row. Rows missing in every factor are
		''' left out. The first textCount factors are read as text (grouping and label variables).
		''' Returns the number of rows kept.
		''' </summary>
		Friend Shared Function ReadPanelRows(ByVal count As Integer, ByRef factorList As Factors.FactorType(), ByVal textCount As Integer, ByRef cells As Object(,), ByRef missing As Boolean(,), ByRef rowNumbers As Integer()) As Integer
			Dim valueTypes As Values.ValueType() = New Values.ValueType(count) {}
			Dim maxVarNo, k, row, kept, missingCount As Integer
			For k = 1 To count
				valueTypes(k).VarNo = factorList(k).Var.VarNo
				If k <= textCount Then valueTypes(k).InternalType = ZENDEZO.Enums._InternalType.Text
				If maxVarNo < valueTypes(k).VarNo Then maxVarNo = valueTypes(k).VarNo
			Next
			Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
			Dim rowData As Object() = New Object(maxVarNo) {}
			cells = New Object(rowCount, count) {}
			missing = New Boolean(rowCount, count) {}
			rowNumbers = New Integer(rowCount) {}
			For row = 1 To rowCount
				If FilterEvaluator.CanShowRow(row, True) Then
					ProcDataHelpers.LoadRowValuesOrBlank(row, count, valueTypes, rowData, missingCount)
					If missingCount <> count Then
						kept += 1
						rowNumbers(kept) = row
						For k = 1 To count
							cells(kept, k) = rowData(valueTypes(k).VarNo)
							missing(kept, k) = valueTypes(k).IsMissing
						Next
					End If
				End If
			Next
			Return kept
		End Function

		''' <summary>
		''' Reads one variable's values on every shown row where it is not missing into
		''' values(1..n); returns n.
		''' </summary>
		Friend Shared Function ReadValues(ByVal factor As Factors.FactorType, ByRef values As Double()) As Integer
			Dim cells As Object(,) = Nothing
			Dim missing As Boolean(,) = Nothing
			Dim rowNumbers As Integer() = Nothing
			Dim one As Factors.FactorType() = New Factors.FactorType(1) {}
			one(1) = factor
			Dim count As Integer = ReadPanelRows(1, one, 0, cells, missing, rowNumbers)
			values = New Double(count) {}
			For row As Integer = 1 To count
				values(row) = CDbl(cells(row, 1))
			Next
			Return count
		End Function

		''' <summary>
		''' Reads the ordered values of a grouping variable into levels(1..n) and their display
		''' names into names(1..n), as PlotDataBuilder reads its grouping variable; returns n.
		''' </summary>
		Friend Shared Function LoadLevels(ByVal factor As Factors.FactorType, ByVal valueLabelMode As Integer, ByRef levels As Object(), ByRef names As String()) As Integer
			Dim formatTag As Object = Nothing
			factor.Var.InternalType = ZENDEZO.Enums._InternalType.Text
			Dim count As Integer = CellClassifier.GetBreakValues(factor.Var.VarNo, levels)
			names = New String(count) {}
			For k As Integer = 1 To count
				names(k) = ProcDataHelpers.FormatValue(levels(k), factor, valueLabelMode, 0, "", formatTag)
			Next
			Return count
		End Function

		''' <summary>The level that value matches, or 0 when it matches none.</summary>
		Friend Shared Function FindLevel(ByRef value As Object, ByVal count As Integer, ByRef levels As Object()) As Integer
			For k As Integer = 1 To count
				If DuplicateChecker.ValuesEqual(Values.DataKind.Secondary, value, levels(k)) Then Return k
			Next
			Return 0
		End Function
	End Class
End Namespace
