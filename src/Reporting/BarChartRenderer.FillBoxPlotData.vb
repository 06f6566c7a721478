' Fills a box-plot structure with generated sample rows so a chart can be drawn without real data.
' FillBoxPlotData sets up group counts and numbered group names, then writes one or more rows for
' each group and subgroup pair, with Y values either spread evenly across a range or drawn from
' TextBuilder.NextDouble. BuildBarOrder numbers the bar-chart objects whose slot values appear in
' the structure's Order list.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.Presentation
Namespace Reporting
Partial Module BarChartRenderer


	Friend Sub FillBoxPlotData(ByRef Limit As LegendStructures.DataLimitsType, ByRef BPStruct As LegendDrawing.BoxPlotInStructure, ByVal ColType As BarChartRenderer.PlotKind)

		'Make a chartsub for boxplots which have no "boxes"

		Dim NumPts As Double, YMin As Double, YMax As Double
		Dim LastVal As Double
		Dim I As Integer, J As Integer, K As Integer
		Dim iGroup As Integer
		Dim iRow As Integer

		BPStruct.SPL.Labels.LoadLabels()

		' PlotKind.Second gets three rows per group; every other kind gets one.
		If ColType = BarChartRenderer.PlotKind.Second Then
			Limit.NumPointsPerGroup = 3
		Else
			Limit.NumPointsPerGroup = 1
		End If

		BPStruct.SPL.NumGrp1s = SpecialFunctions.Add(Limit.NumGroups, 1)
		BPStruct.SPL.NumGrp2s = SpecialFunctions.Add(Limit.NumSubGroups, 1)
		' Counts multiply, e.g. 3 first-level by 2 second-level gives 6 groups, and with three
		' points per group gives 18 rows.
		BPStruct.SPL.NumGroups = BPStruct.SPL.NumGrp1s * BPStruct.SPL.NumGrp2s
		BPStruct.SPL.NumRows = BPStruct.SPL.NumGroups * Limit.NumPointsPerGroup

		ReDim BPStruct.XYData(BPStruct.SPL.NumRows)
		ReDim BPStruct.SPL.GroupName(BPStruct.SPL.NumGroups)

		For I = 1 To BPStruct.SPL.NumGroups
			BPStruct.SPL.GroupName(I) = StringTable.ReadString(62041) & I
		Next
		ReDim BPStruct.SPL.Grp1Name(Limit.NumGroups)
		' The label prefix for first-level groups depends on whether there is only one
		' second-level group.
		If BPStruct.SPL.NumGrp2s = 1 Then
			For I = 1 To Limit.NumGroups
				BPStruct.SPL.Grp1Name(I) = StringTable.ReadString(372941) & I
			Next
		Else
			For I = 1 To Limit.NumGroups
				BPStruct.SPL.Grp1Name(I) = StringTable.ReadString(565085) & I
			Next
		End If
		ReDim BPStruct.SPL.Grp2Name(Limit.NumSubGroups)
		For I = 1 To Limit.NumSubGroups
			BPStruct.SPL.Grp2Name(I) = StringTable.ReadString(565092) & I
		Next
		ReDim BPStruct.XYData(BPStruct.SPL.NumRows)

		J = 0
		' When Limit.Custom is 0 the range is fixed: 90 to 100 for PlotKind.First, 0 to 100
		' otherwise.
		If Limit.Custom = 0 Then
			If ColType = BarChartRenderer.PlotKind.First Then
				YMin = 90
				YMax = 100
			Else
				YMin = 0
				YMax = 100
			End If
		Else
			YMin = Limit.YMin
			YMax = Limit.YMax
		End If

		NumPts = YMax - YMin
		LastVal = YMax

		iRow = 0

		' J counts group and subgroup pairs across the whole run, and iRow counts data rows
		' starting at 1.
		For iGroup = 1 To Limit.NumGroups
			For I = 1 To Limit.NumSubGroups
				J = J + 1
				For K = 1 To Limit.NumPointsPerGroup
					iRow = iRow + 1
					With BPStruct.XYData(iRow)
						.Grp1 = iGroup
						.Grp2 = I               'Each subgroup has a name
						.Group = J
						.X = iGroup

						If ColType = BarChartRenderer.PlotKind.First Then
							If BPStruct.SPL.Formtype = ZENDEZO.Enums._FormType.BarChartFrm2 Then
								' Values are spread evenly from YMin to YMax, e.g. three subgroups
								' over 0 to 100 give 0, 50 and 100.
								If Limit.NumSubGroups > 1 Then
									.Y = YMin + (I - 1) * NumPts / (Limit.NumSubGroups - 1)
								Else
									.Y = YMax
								End If
							Else
								If Limit.NumGroups > 1 Then
									.Y = YMin + (iGroup - 1) * NumPts / (Limit.NumGroups - 1)
								Else
									.Y = YMax
								End If
							End If

							' K is always 1 here because First uses one point per group. A zero Y
							' becomes half the previous value, starting from YMax, so a first
							' value of 0 with YMax 100 becomes 50.
							.Y = .Y / K
							If .Y = 0 Then .Y = LastVal / 2
							LastVal = .Y
						Else
							' Non-First plots scale NextDouble by the range and offset it by YMin.
							.Y = TextBuilder.NextDouble() * NumPts + YMin
						End If
					End With
				Next
			Next
		Next
	End Sub

	''' <summary>
	''' Only table entry 3 is flagged as pending, with slot value 12.
	''' </summary>
	Friend Sub BuildBarOrder(ByRef structBarChart As BarChartStructure)

		'Sort into slot order.
		Dim I As Integer, J As Integer, K As Integer
		Dim OrderValue() As Integer
		Dim SlotValue() As Integer

		structBarChart.NumObjects = 0
		Dim Selected As Integer = 0
		ReDim structBarChart.ObjOrder(structBarChart.NumOrder)
		Dim iFoundValue As Integer
		ReDim OrderValue(5)
		OrderValue(0) = 0
		OrderValue(1) = 0
		OrderValue(2) = 0
		OrderValue(3) = 1
		OrderValue(4) = 0
		OrderValue(5) = 0
		ReDim SlotValue(5)
		SlotValue(0) = 0
		SlotValue(1) = 0
		SlotValue(2) = 0
		SlotValue(3) = 12
		SlotValue(4) = 0
		SlotValue(5) = 0
		For J = 1 To 5
			iFoundValue = 0
			For K = 0 To structBarChart.NumOrder
				For I = 1 To 5
					If OrderValue(I) <> 0 Then
						If structBarChart.Order(K) = SlotValue(I) Then
							structBarChart.NumObjects = structBarChart.NumObjects + 1
							structBarChart.ObjOrder(structBarChart.Order(K)) = structBarChart.NumObjects
							' Clearing the flag numbers each slot once, even if it appears several
							' times in Order.
							OrderValue(I) = 0
							Exit For
						End If
					End If
				Next I
			Next K
		Next J

	End Sub

End Module
End Namespace
