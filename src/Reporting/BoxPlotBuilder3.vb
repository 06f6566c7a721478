Namespace Reporting
	''' <summary>
	''' The bar and line charts of the procedure window: 87 and 109 (bar charts, one and two
	''' factors), 118 and 119 (line charts, one and two factors), laid out alike (DialogLayouts3,
	''' M_805_Multidimensional_Scaling.CS_Constants, PrimaryLayoutBuilder): the variables in slot 1,
	''' the label variable in slot 2 (the single-variable box StatsReport reads as its label column),
	''' the plot command in slot 6 and its edit box in slot 7. Each shown row is a bar (or point),
	''' named by the label variable's value or its row number. With one factor each variable is drawn
	''' in its own chart; with two, the variables are the second factor of one chart. The data go to
	''' BarChartRenderer.ShowPlotEditor, which opens BarChartFrm when the panel asks to edit the plot
	''' during the run.
	''' </summary>
	Friend NotInheritable Class BoxPlotBuilder3
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim formType As ZENDEZO.Enums._FormType
		Dim plotKind As BarChartRenderer.PlotKind
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub BuildChart(ByVal formType As ZENDEZO.Enums._FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' The procedure window passes the regression-plot names for the one- and two-factor
			' charts; the bar chart form knows them as BarChartFrm1 and BarChartFrm2.
			Select Case formType
				Case ZENDEZO.Enums._FormType.Linear_Regression_Plots
					Me.formType = ZENDEZO.Enums._FormType.BarChartFrm1
				Case ZENDEZO.Enums._FormType.Multiple_Regression_Plots
					Me.formType = ZENDEZO.Enums._FormType.BarChartFrm2
				Case Else
					Me.formType = formType
			End Select
			Me.plotKind = plotKind
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(AddressOf DrawCharts)
		End Sub

		Private Sub DrawCharts()
			DrawEachChart(panelObjs, formType = ZENDEZO.Enums._FormType.BarChartFrm2,
				Sub(ByRef plotIn As LegendDrawing.BoxPlotInStructure) BarChartRenderer.ShowPlotEditor(formType, plotKind, plotIn.SPL.NumRows, plotIn, plotCount, plotNames, panelObjs(6).V(0), CInt(panelObjs(7).V(0)), panel))
		End Sub

		''' <summary>
		''' Reads the chart panel (label variable in slot 2) and hands show each chart's data: all
		''' variables as the second factor of one chart when twoFactors, else one chart a variable,
		''' polling for cancel between them.
		''' </summary>
		Friend Shared Sub DrawEachChart(ByVal panelObjs As Reporting2.PanelObjType(), ByVal twoFactors As Boolean, ByVal show As ChartStep)
			Dim table As ChartTable
			If Not ReadChartTable(panelObjs, 2, table) Then Return
			If twoFactors Then
				Dim plotIn As New LegendDrawing.BoxPlotInStructure
				LoadChartData(table, 0, plotIn)
				show(plotIn)
			Else
				For k As Integer = 1 To table.NumVars
					Dim plotIn As New LegendDrawing.BoxPlotInStructure
					LoadChartData(table, k, plotIn)
					show(plotIn)
					ChartHelpers.PollForCancel()
				Next
			End If
		End Sub

		''' <summary>
		''' One chart's step; its data go by reference, as Mono's JIT refuses a value argument the
		''' size of the plot input (InvalidProgramException).
		''' </summary>
		Friend Delegate Sub ChartStep(ByRef plotIn As LegendDrawing.BoxPlotInStructure)
		''' <summary>
		''' The rows of a chart panel: the value of each variable (1..NumVars) on each shown row
		''' (1..NumRows), whether it is missing there, the row's name and the variables' names.
		''' </summary>
		Friend Structure ChartTable
			Dim NumRows As Integer
			Dim NumVars As Integer
			Dim Cells As Object(,)
			Dim Missing As Boolean(,)
			Dim RowNames As String()
			Dim VarNames As String()
			Dim LabelName As String
		End Structure

		''' <summary>
		''' Reads the variables of slot 1 and the label variable of labelSlot on every shown row, as
		''' BoxPlotBuilder5 reads its panels. False when no variable is chosen (the message is shown).
		''' </summary>
		Friend Shared Function ReadChartTable(ByVal panelObjs As Reporting2.PanelObjType(), ByVal labelSlot As Integer, ByRef table As ChartTable) As Boolean
			Dim yFactors As Factors.FactorType() = Nothing
			Dim labelVar As Factors.FactorType() = Nothing
			Dim rowNumbers As Integer() = Nothing
			Dim numY, numLabel, varLabelMode, valueLabelMode, k, row As Integer
			Dim formatTag As Object = Nothing

			numY = BoxPlotBuilder5.ReadVariables(panelObjs, yFactors, varLabelMode, valueLabelMode)
			If numY < 1 Then Return False
			ProcDataHelpers.InitializeFactors(panelObjs(labelSlot).V(0), 0, 0, numLabel, labelVar)
			If numLabel > 1 Then numLabel = 1

			' Read order: the label variable first (as text), then the variables.
			Dim allFactors As Factors.FactorType() = New Factors.FactorType(numLabel + numY) {}
			If numLabel > 0 Then allFactors(1) = labelVar(1)
			For k = 1 To numY
				allFactors(numLabel + k) = yFactors(k)
			Next
			Dim cells As Object(,) = Nothing
			Dim missing As Boolean(,) = Nothing
			table.NumRows = BoxPlotBuilder5.ReadPanelRows(numLabel + numY, allFactors, numLabel, cells, missing, rowNumbers)
			table.NumVars = numY
			table.Cells = New Object(table.NumRows, numY) {}
			table.Missing = New Boolean(table.NumRows, numY) {}
			table.RowNames = New String(table.NumRows) {}
			table.VarNames = New String(numY) {}
			For k = 1 To numY
				table.VarNames(k) = ProcDataHelpers.GetVarDisplayName(yFactors(k), varLabelMode, 0)
			Next
			table.LabelName = If(numLabel > 0, ProcDataHelpers.GetVarDisplayName(labelVar(1), varLabelMode, 0), "")
			For row = 1 To table.NumRows
				If numLabel > 0 AndAlso Not missing(row, 1) Then
					table.RowNames(row) = ProcDataHelpers.FormatValue(cells(row, 1), labelVar(1), valueLabelMode, 0, "", formatTag)
				Else
					table.RowNames(row) = CStr(rowNumbers(row))
				End If
				For k = 1 To numY
					table.Cells(row, k) = cells(row, numLabel + k)
					table.Missing(row, k) = missing(row, numLabel + k)
				Next
			Next
			Return True
		End Function

		''' <summary>
		''' Fills plotIn with one point per row where the value is present: for variable k (k > 0)
		''' the rows are the groups of a one-factor chart; for k = 0 the rows are the first factor and
		''' the variables the second.
		''' </summary>
		Friend Shared Sub LoadChartData(ByRef table As ChartTable, ByVal k As Integer, ByRef plotIn As LegendDrawing.BoxPlotInStructure)
			Dim values As Double() = New Double(table.NumRows * table.NumVars) {}
			Dim grp1 As Integer() = New Integer(table.NumRows * table.NumVars) {}
			Dim grp2 As Integer() = New Integer(table.NumRows * table.NumVars) {}
			Dim first As Integer = If(k > 0, k, 1)
			Dim last As Integer = If(k > 0, k, table.NumVars)
			Dim point As Integer = 0
			For row As Integer = 1 To table.NumRows
				For v As Integer = first To last
					If Not table.Missing(row, v) Then
						point += 1
						values(point) = CDbl(table.Cells(row, v))
						grp1(point) = row
						grp2(point) = v - first + 1
					End If
				Next
			Next
			If k > 0 Then
				BarChartRenderer.InitOneWayCounts(point, table.NumRows, values, grp1, table.RowNames, table.LabelName, table.VarNames(k), table.VarNames(k), plotIn)
			Else
				Dim yLabel As String = If(table.NumVars = 1, table.VarNames(1), "")
				BarChartRenderer.InitThreeWayData(point, table.NumRows, table.NumVars, values, grp1, grp2, table.RowNames, table.VarNames, table.LabelName, yLabel, "", yLabel, "", plotIn)
			End If
		End Sub
	End Class
End Namespace
