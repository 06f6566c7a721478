Namespace Reporting
	''' <summary>
	''' The 3D bar and line charts of the procedure window: 309 and 310 (3D bar charts, one and two
	''' factors), 314 and 315 (3D line charts, one and two factors), laid out as the bar charts of
	''' BoxPlotBuilder3 (DialogLayouts2, PageBuilder2): the variables in slot 1, the label variable
	''' in slot 2, the plot command in slot 6 and its edit box in slot 7. The panel is read as
	''' BoxPlotBuilder3 reads it, and the data go to BarChart3DBuilder.ShowNotesAndEditor, which
	''' opens BarChart3DFrm when the panel asks to edit the plot during the run.
	''' </summary>
	Friend NotInheritable Class BoxPlotPanel
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim formType As ZENDEZO.Enums._FormType
		Dim plotKind As BarChartRenderer.PlotKind
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub LoadChart(ByVal formType As ZENDEZO.Enums._FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' The procedure window passes the paired t-test names for the one- and two-factor
			' charts; the 3D bar chart form knows them as BarChart3DFrm1 and BarChart3DFrm2.
			Select Case formType
				Case ZENDEZO.Enums._FormType.PairedTTestEquivSup
					Me.formType = ZENDEZO.Enums._FormType.BarChart3DFrm1
				Case ZENDEZO.Enums._FormType.PairedTTestSup
					Me.formType = ZENDEZO.Enums._FormType.BarChart3DFrm2
				Case Else
					Me.formType = formType
			End Select
			Me.plotKind = plotKind
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(AddressOf DrawCharts)
		End Sub

		Private Sub DrawCharts()
			BoxPlotBuilder3.DrawEachChart(panelObjs, formType = ZENDEZO.Enums._FormType.BarChart3DFrm2,
				Sub(ByRef plotIn As LegendDrawing.BoxPlotInStructure) BarChart3DBuilder.ShowNotesAndEditor(formType, plotKind, plotIn.SPL.NumRows, plotIn, plotCount, plotNames, panelObjs(6).V(0), CInt(panelObjs(7).V(0)), panel))
		End Sub
	End Class
End Namespace
