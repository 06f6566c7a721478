Namespace Reporting
	''' <summary>
	''' The pie chart of the procedure window, 89 (DialogLayouts3 lays out its panel): the variables
	''' in slot 1, the label variable in slot 3 (the single-variable box StatsReport reads as its
	''' label column), the plot command in slot 4 and its edit box in slot 5. Each variable is drawn
	''' in its own pie, one slice a shown row where the value is present, named by the label
	''' variable's value or its row number. The panel is read as BoxPlotBuilder3 reads the bar
	''' charts; PieChartFrm opens when the panel asks to edit the plot during the run, and
	''' PieChartDrawing.RenderPieChart draws it, as the form draws it.
	''' </summary>
	Friend NotInheritable Class PieChartDataBuilder
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub BuildChartData(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(AddressOf DrawCharts)
		End Sub

		Private Sub DrawCharts()
			Dim table As BoxPlotBuilder3.ChartTable
			If Not BoxPlotBuilder3.ReadChartTable(panelObjs, 3, table) Then Return
			For k As Integer = 1 To table.NumVars
				Dim pieIn As New LegendStructures.PieChartInType
				LoadPieData(table, k, pieIn)
				DrawPie(pieIn)
				ChartHelpers.PollForCancel()
			Next
		End Sub

		''' <summary>One slice a row where variable k is present; the slice's group is its row.</summary>
		Private Shared Sub LoadPieData(ByRef table As BoxPlotBuilder3.ChartTable, ByVal k As Integer, ByRef pieIn As LegendStructures.PieChartInType)
			Dim point As Integer = 0
			pieIn.XYData = New LegendStructures.PieArrayType(table.NumRows) {}
			With pieIn.SpInParms
				.NumGroups = table.NumRows
				.NumGrp1s = table.NumRows
				.NumGrp2s = 1
				ReDim .GroupName(table.NumRows)
				ReDim .Grp1Name(table.NumRows)
				For row As Integer = 1 To table.NumRows
					.GroupName(row) = table.RowNames(row)
					.Grp1Name(row) = table.RowNames(row)
					If Not table.Missing(row, k) Then
						point += 1
						pieIn.XYData(point).Group = row
						pieIn.XYData(point).X = row
						pieIn.XYData(point).Y = CDbl(table.Cells(row, k))
					End If
				Next
				.NumRows = point
				.Labels.LabelX = table.LabelName
				.Labels.LabelY = table.VarNames(k)
				.Labels.LabelT = table.VarNames(k)
				.Labels.GroupLabel = table.LabelName
			End With
			ReDim Preserve pieIn.XYData(point)
		End Sub

		''' <summary>
		''' Opens PieChartFrm on the data when the edit box (slot 5) is on and the run is not being
		''' saved, keeping the settings it applies in the plot command (slot 4), then renders the
		''' pie from those settings and lists its file among the run's plots.
		''' </summary>
		Private Sub DrawPie(ByRef pieIn As LegendStructures.PieChartInType)
			If pieIn.SpInParms.NumRows <= 0 Then Return
			pieIn.InString = CStr(panelObjs(4).V(0))
			With pieIn.SpInParms
				.Formtype = ZENDEZO.Enums._FormType.PieChartFrm
				.GraphicsInitType = ZENDEZO.Enums._GraphicsInitType.PanelFrmData
				.EditInteractive = CInt(panelObjs(5).V(0))
			End With
			If pieIn.SpInParms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
				With AppHost.Forms.PieChartFrm
					.ChartInput = CType(pieIn.Clone(), LegendStructures.PieChartInType)
					.ShowDialog()
					' As BarChartRenderer takes back the bar chart form's settings: only after Apply.
					If Not ._isDirty Then
						pieIn.InString = .ChartInput.InString
						panelObjs(4).V(0) = pieIn.InString
					End If
					.Dispose()
				End With
			End If

			' As PieChartFrm loads its settings: defaults first, then the stored text.
			Dim pie As LegendStructures.PieChartType
			pie.SetDefaults()
			pie.Parse(pieIn.InString)
			PieChartDrawing.RenderPieChart(pieIn, pie, New System.ComponentModel.BackgroundWorker())
			plotCount += 1
			ReDim Preserve plotNames(plotCount)
			plotNames(plotCount) = pieIn.SpInParms.MetaFileName
		End Sub
	End Class
End Namespace
