Namespace Reporting
	''' <summary>
	''' The contour plot of the procedure window, 75 (PlotButtonLayout.ConfigureDialogStep lays out
	''' its panel: the X, Y and Z variables in slots 1 to 3, the contour command in slot 6 and its
	''' edit box in slot 7). Reads the rows where all three are present and draws them with
	''' ContourRenderer.CreateContourPlot, which opens ContourPlotFrm when the panel asks to edit
	''' the plot during the run.
	''' </summary>
	Friend NotInheritable Class ContourPlotBuilder
		Dim plotCount As Integer
		Dim plotNames As String()

		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub BuildContourPlot(ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(AddressOf DrawContourPlot)
		End Sub

		Private Sub DrawContourPlot()
			Dim labels As LegendStructures.LabelSubstitutesType
			Dim x As Double() = Nothing, y As Double() = Nothing, z As Double() = Nothing
			Dim numRows As Integer = ReadXYZ(panelObjs, labels, x, y, z)
			ContourRenderer.CreateContourPlot(ZENDEZO.Enums._ContourSubType.Plot, numRows, x, y, z, labels, plotCount, plotNames, 7, 6, panelObjs, panel)
		End Sub

		''' <summary>
		''' Reads the X, Y and Z variables of slots 1 to 3 on every shown row where all three are
		''' present into x, y and z (1..n), and their names into labels; returns n.
		''' </summary>
		Friend Shared Function ReadXYZ(ByRef panelObjs As Reporting2.PanelObjType(), ByRef labels As LegendStructures.LabelSubstitutesType, ByRef x As Double(), ByRef y As Double(), ByRef z As Double()) As Integer
			Dim one As Factors.FactorType() = Nothing
			Dim cells As Object(,) = Nothing
			Dim missing As Boolean(,) = Nothing
			Dim rowNumbers As Integer() = Nothing
			Dim varLabelMode, valueLabelMode, count, k, row, numRows As Integer
			Dim xyz As Factors.FactorType() = New Factors.FactorType(3) {}

			ListSamples.LoadDefaultSizes(varLabelMode, valueLabelMode)
			For k = 1 To 3
				ProcDataHelpers.InitializeFactors(panelObjs(k).V(0), 0, 0, count, one)
				' An empty slot reads no rows: its variable number stays 0.
				If count > 0 Then xyz(k) = one(1)
			Next
			labels.LabelX = ProcDataHelpers.GetVarDisplayName(xyz(1), varLabelMode, 0)
			labels.LabelY = ProcDataHelpers.GetVarDisplayName(xyz(2), varLabelMode, 0)
			labels.LabelZ = ProcDataHelpers.GetVarDisplayName(xyz(3), varLabelMode, 0)
			labels.XVar = labels.LabelX
			labels.YVar = labels.LabelY
			labels.ZVar = labels.LabelZ
			labels.LoadVariableInfo(xyz(1).Var.VarNo, xyz(2).Var.VarNo, xyz(3).Var.VarNo)

			count = BoxPlotBuilder5.ReadPanelRows(3, xyz, 0, cells, missing, rowNumbers)
			x = New Double(count) {}
			y = New Double(count) {}
			z = New Double(count) {}
			For row = 1 To count
				If Not (missing(row, 1) Or missing(row, 2) Or missing(row, 3)) Then
					numRows += 1
					x(numRows) = CDbl(cells(row, 1))
					y(numRows) = CDbl(cells(row, 2))
					z(numRows) = CDbl(cells(row, 3))
				End If
			Next
			Return numRows
		End Function
	End Class
End Namespace
