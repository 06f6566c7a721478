' Renders a mosaic plot of grouped counts into a metafile. The input structure supplies the rows,
' group names and labels. The plot structure holds the axes, layout metadata and legend, and is
' filled step by step. Row values are turned into percentages within their first-level group. The
' axes are then ranged and scaled and their labels measured, and the legend is sized before
' LayoutAxes fixes pixel positions. Only after that are the data-to-pixel slopes computed and the
' parts drawn in the order that ComputeObjectOrder builds. The background worker is polled between
' stages so a cancel can stop rendering early.
Imports System.Drawing.Imaging

Namespace Reporting
Partial Module MosaicPlotting

	''' <summary>
	''' Inp is ByRef and its XYData Y and Z values and its four text labels are rewritten in place,
	''' so the caller's input keeps the percentages and label swaps after the call; calling twice on
	''' the same input normalizes already normalized values.
	''' </summary>
	Friend Sub RenderMosaicPlot(ByRef Inp As MosaicInStructure, ByVal Mos As MosaicPlotStructure, ByRef Worker As System.ComponentModel.BackgroundWorker)
		'Plots the mosaic plot

		'Verify that the file name is defined
		If PathHelper.IsEmptyName(Inp.SPL.MetaFileName) <> 0 Then
			' The dialog is given the name by reference, so whatever it leaves in MetaFileName
			' becomes the output file name two statements later.
			PathHelper.MetaFileDialog(Inp.SPL.MetaFileName)
		End If

		'Setup the plot output file names
		Mos.MFName = Inp.SPL.MetaFileName
		Mos.Meta.InitializeAxes(Mos.PD.Orientation)

		'Initialize the plot defaults
		Mos.PD.AllocateArrays()

		'Initialize the axis parameters
		AxisHelper.ApplyAxisLabels(Mos.Axis, Inp.SPL.Labels)

		'Set the axes
		Dim Rt As Integer = 2
		' These are side indices into every per-side array used below (titles, AxisLoc,
		' AxisLabelLoc, iExtend, grid lines): bottom 0, top 1, right 2, left 3.
		Dim Lt As Integer = 3
		Dim Bottom As Integer = 0
		Dim Top As Integer = 1
		Mos.MPD.NumFactors = Inp.SPL.NumFactors
		' Orientation picks which axis slots hold the two group axes and the two numeric axes; for
		' any other value the Meta fields keep whatever InitializeAxes set.
		Select Case Mos.PD.Orientation
			Case 0
				Mos.Meta.HighGroup = 2
				Mos.Meta.LowGroup = 3
				Mos.Meta.LoNum = 0
				Mos.Meta.HiNum = 1
				Mos.Meta.HiHort = Mos.Meta.HighGroup
				Mos.Meta.LoHort = Mos.Meta.LowGroup
				Mos.Meta.HiVert = Mos.Meta.HiNum
				Mos.Meta.LoVert = Mos.Meta.LoNum
				Mos.Meta.HortDirection = 3
				Mos.Meta.VertDirection = 5
				Mos.Meta.Rotated = False
			' Rotated layout: the numeric axes become the horizontal pair and the group axes the
			' vertical pair, the reverse of case 0.
			Case 1

				'Calulate the axes
				Mos.Meta.HighGroup = 1
				Mos.Meta.LowGroup = 0
				Mos.Meta.LoNum = 3
				Mos.Meta.HiNum = 2
				Mos.Meta.HiHort = Mos.Meta.HiNum
				Mos.Meta.LoHort = Mos.Meta.LoNum
				Mos.Meta.HiVert = Mos.Meta.HighGroup
				Mos.Meta.LoVert = Mos.Meta.LowGroup
				Mos.Meta.HortDirection = 5
				Mos.Meta.VertDirection = 3
				Mos.Meta.Rotated = True

				'Swap the axes
				Dim Ax(3) As AxisParmsType
				Dim iAx As Integer
				' Every axis is cloned into Ax before any slot of Mos.Axis is overwritten, so each
				' reversed assignment reads an untouched source.
				For iAx = 0 To 3
					Ax(iAx) = CType(Mos.Axis(iAx).Clone(), AxisParmsType)
				Next iAx

				' Slot order is reversed: new 0 gets old 3, 1 gets 2, 2 gets 1 and 3 gets 0, so
				' the axis settings follow their data role to the rotated sides.
				Mos.Axis(0) = CType(Ax(3).Clone(), AxisParmsType)
				Mos.Axis(1) = CType(Ax(2).Clone(), AxisParmsType)
				Mos.Axis(2) = CType(Ax(1).Clone(), AxisParmsType)
				Mos.Axis(3) = CType(Ax(0).Clone(), AxisParmsType)

		End Select
		'This a calculated variable for the genericized labels
		Dim iX As Integer = Mos.Meta.XAxisIndex
		Dim iY As Integer = Mos.Meta.YAxisIndex

		'Start the graphics session
		Using Mf As Metafile = PlotFormFactory.CreateMetafile(Mos.MFName)
			' Leaving here through the Using still disposes nothing drawn, but the orientation and
			' axis changes above have already been made to Mos.
			If IsNothing(Mf) Then Exit Sub
			Using G1 As Graphics = Graphics.FromImage(Mf)
				G1.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
				G1.TextRenderingHint = GlobalSettings.ResultPrecision
				' Each group axis is paired with a numeric axis on the opposite side before both
				' are loaded as reference parameters.
				Call PlotFormFactory.SyncOppositeAxes(Mos.Axis(Mos.Meta.HighGroup), Mos.Axis(Mos.Meta.LoNum))
				Call PlotFormFactory.SyncOppositeAxes(Mos.Axis(Mos.Meta.LowGroup), Mos.Axis(Mos.Meta.HiNum))
				'Set the axes reference values
				Call AxisScaling.LoadAxisParams(Mos.Meta.HighGroup, Mos.Axis(Mos.Meta.HighGroup))
				Call AxisScaling.LoadAxisParams(Mos.Meta.LowGroup, Mos.Axis(Mos.Meta.LowGroup))
				Call AxisScaling.LoadAxisParams(Mos.Meta.LoNum, Mos.Axis(Mos.Meta.LoNum))
				Call AxisScaling.LoadAxisParams(Mos.Meta.HiNum, Mos.Axis(Mos.Meta.HiNum))

				'Save the factors for use in the legend
				Mos.MPD.LegendFactorNo = Inp.SPL.LegendFactorNo

				'Adjust the number of groups for missing values
				Mos.MPD.NumGroups = SpecialFunctions.Add(Inp.SPL.NumGroups, 1)
				' Each count gains one slot, so the name and count arrays below can be indexed up
				' to the input count plus one.
				Mos.MPD.NumGrp1s = SpecialFunctions.Add(Inp.SPL.NumGrp1s, 1)
				Mos.MPD.NumGrp2s = SpecialFunctions.Add(Inp.SPL.NumGrp2s, 1)
				Mos.MPD.NumGrp3s = SpecialFunctions.Add(Inp.SPL.NumGrp3s, 1)

				'Save the group names
				ReDim Mos.MPD.GroupName(Mos.MPD.NumGroups)
				ReDim Mos.MPD.Grp1Name(Mos.MPD.NumGrp1s)
				ReDim Mos.MPD.Grp2Name(Mos.MPD.NumGrp2s)
				ReDim Mos.MPD.Grp3Name(Mos.MPD.NumGrp3s)
				Dim kG2 As Integer
				Dim iG As Integer
				' Group names are copied from index 1, while the three factor name lists are
				' copied from index 0, so slot 0 of each factor list is carried over as well.
				For kG2 = 1 To Mos.MPD.NumGroups
					Mos.MPD.GroupName(kG2) = Inp.SPL.GroupName(kG2)
				Next kG2
				For kG2 = 0 To Mos.MPD.NumGrp1s
					Mos.MPD.Grp1Name(kG2) = Inp.SPL.Grp1Name(kG2)
				Next kG2
				For kG2 = 0 To Mos.MPD.NumGrp2s
					Mos.MPD.Grp2Name(kG2) = Inp.SPL.Grp2Name(kG2)
				Next kG2
				For iG = 0 To Mos.MPD.NumGrp3s
					Mos.MPD.Grp3Name(iG) = Inp.SPL.Grp3Name(iG)
				Next iG

				'Save the groups in the plot points
				Mos.PD.NumGroups = Inp.SPL.NumGroups

				'Re-sort the data for the Group factors
				Dim PN As Integer = 0
				Dim P(Inp.SPL.NumRows) As PlotArrayType
				Dim GrpHi As Integer = Mos.Axis(Mos.Meta.HighGroup).Scale
				Dim GrpLo As Integer = Mos.Axis(Mos.Meta.LoNum).Scale
				Dim Min1 As Double = Mos.Axis(Mos.Meta.LowGroup).Ref.MinPlot
				Dim Max1 As Double = Mos.Axis(Mos.Meta.LowGroup).Ref.MaxPlot
				Dim Min2 As Double = Mos.Axis(Mos.Meta.LoNum).Ref.MinPlot
				Dim Max2 As Double = Mos.Axis(Mos.Meta.LoNum).Ref.MaxPlot
				Dim XMin As Double = 1.0E+308
				Dim XMax As Double = -1.0E+308
				Dim YMin As Double = 1.0E+308
				Dim YMax As Double = -1.0E+308
				Dim LoggedX As Boolean = False
				Dim LoggedY As Boolean = False
				Dim XVal As Double = 0
				Dim YVal As Double = 0

				' iGroup maps a (Grp1, Grp2) pair to its combined group number and iGrp1/iGrp2 map
				' back; both are filled from the rows in the point loop below.
				ReDim Mos.MPD.iGroup(Mos.MPD.NumGrp1s, Mos.MPD.NumGrp2s, Mos.MPD.NumGrp3s, 0)
				ReDim Mos.MPD.iGrp1(Mos.MPD.NumGroups)
				ReDim Mos.MPD.iGrp2(Mos.MPD.NumGroups)
				ReDim Mos.MPD.iGrp3(Mos.MPD.NumGroups)

				' This preset Y range is replaced by the fixed 0 to 100 range after the point
				' loop.
				If Inp.YMinMax.Init = 1 Then
					YMin = Inp.YMinMax.Min
					YMax = Inp.YMinMax.Max
				End If

				' Index 0 in a lower position acts as a subtotal: (0,0,0) is the grand total,
				' (g1,0,0) the total of a first-level group, (g1,g2,0) the total of a two-factor
				' cell.
				ReDim Mos.MPD.Count(Mos.MPD.NumGrp1s, Mos.MPD.NumGrp2s, Mos.MPD.NumGrp3s, 0)
				Dim i1 As Integer
				Dim i2 As Integer
				Dim i3 As Integer
				For i1 = 0 To Mos.MPD.NumGrp1s
					For i2 = 0 To Mos.MPD.NumGrp2s
						For i3 = 0 To Mos.MPD.NumGrp3s
							Mos.MPD.Count(i1, i2, i3, 0) = 0
						Next i3
					Next i2
				Next i1
				Dim iRow As Integer
				' Each row adds its Y to all four levels of the hierarchy at once, so after one
				' pass every subtotal is complete.
				For iRow = 1 To Inp.SPL.NumRows
					Mos.MPD.Count(0, 0, 0, 0) += Inp.XYData(iRow).Y
					Mos.MPD.Count(Inp.XYData(iRow).Grp1, 0, 0, 0) += Inp.XYData(iRow).Y
					Mos.MPD.Count(Inp.XYData(iRow).Grp1, Inp.XYData(iRow).Grp2, 0, 0) += Inp.XYData(iRow).Y
					Mos.MPD.Count(Inp.XYData(iRow).Grp1, Inp.XYData(iRow).Grp2, Inp.XYData(iRow).Grp3, 0) += Inp.XYData(iRow).Y
				Next iRow
				' Z keeps the raw value and becomes its share of the (Grp1,Grp2) cell; Y becomes
				' its share of the Grp1 total, both as percentages. Example: a row with Y=10 in a
				' Grp1 totalling 40 gives Y=10/0.4=25, and in a cell totalling 20 gives
				' Z=10/0.2=50. A total of zero or less leaves the value unchanged.
				For iRow = 1 To Inp.SPL.NumRows
					Inp.XYData(iRow).Z = Inp.XYData(iRow).Y
					If Mos.MPD.Count(Inp.XYData(iRow).Grp1, 0, 0, 0) > 0 Then
						Inp.XYData(iRow).Y /= (Mos.MPD.Count(Inp.XYData(iRow).Grp1, 0, 0, 0) / 100)
					End If
					If Mos.MPD.Count(Inp.XYData(iRow).Grp1, Inp.XYData(iRow).Grp2, 0, 0) > 0 Then
						Inp.XYData(iRow).Z /= (Mos.MPD.Count(Inp.XYData(iRow).Grp1, Inp.XYData(iRow).Grp2, 0, 0) / 100)
					End If
				Next iRow
				PN = 0
				' Every row becomes one point, with X taken from its Grp1 index and Y from its
				' percentage, both passed through the bounded-value check using the scale and plot
				' limits of the matching axis.
				For iRow = 1 To Inp.SPL.NumRows
					'Get the groups in the same order as the axis
					PlotRenderer3.ValidateBoundedValue(Inp.XYData(iRow).Grp1, GrpHi, Min1, Max1, XVal, LoggedX)
					PlotRenderer3.ValidateBoundedValue(Inp.XYData(iRow).Y, GrpLo, Min2, Max2, YVal, LoggedY)

					PN += 1
					With P(PN)
						.Group = Inp.XYData(iRow).Group
						.Grp1 = Inp.XYData(iRow).Grp1
						.Grp2 = Inp.XYData(iRow).Grp2
						' Later rows with the same Grp1/Grp2 pair overwrite earlier entries in
						' these lookups.
						Mos.MPD.iGroup(.Grp1, .Grp2, 0, 0) = .Group
						Mos.MPD.iGrp1(.Group) = .Grp1
						Mos.MPD.iGrp2(.Group) = .Grp2
						.X = XVal
						.Y = YVal
						If XVal > XMax Then XMax = XVal
						If XVal < XMin Then XMin = XVal
					End With
				Next iRow
				' Y now holds percentages of a group total, so the numeric axis range is fixed at
				' 0 to 100 regardless of the data.
				YMax = 100
				YMin = 0
				Mos.PD.PointCount = PN

				' PN is zero only when there are no rows, so XVal and YVal are still 0 and the
				' range becomes 0 to 1 on both axes.
				If PN = 0 Then
					XMin = XVal
					XMax = XVal + 1
					YMin = YVal
					YMax = YVal + 1
				End If

				'Blow the axis out a bit
				Select Case Mos.NumFactors
					' With one factor the X range is padded by a whole unit on each side, with two
					' factors by half a unit, so X from 1 to 3 becomes 0.5 to 3.5; any other
					' factor count is not padded.
					Case 1
						XMin = XMin - 1
						XMax = XMax + 1
					Case 2
						XMin = XMin - 0.5
						XMax = XMax + 0.5
				End Select

				'Add in the function plot data
				Mos.BarFillDirection = ZENDEZO.Enums._BarFillDirection.Zero

				'We then want to adjust the limits to make sure the zero plot is showing
				Mos.BarExtendLine.Txt = StringTable.ReadString(5922)
				' The extension line text comes from string table entry 5922 before the extension
				' lines are built from the bar extension line settings.
				PlotFormFactory.FillExtraLinesSingle(Mos.NumExtensionLines, Mos.ExtensionLines, Mos.ExtensionLineAddEnds, Mos.BarExtendLine)
				' Only the first extension line widens the Y range, and only when a custom
				' extension line type is chosen.
				If Mos.NumExtensionLines > 0 AndAlso Mos.CustomExtendLine <> BarExtendLineType.None Then
					If YMax < Mos.ExtensionLines(1).Value Then YMax = Mos.ExtensionLines(1).Value
					If YMin > Mos.ExtensionLines(1).Value Then YMin = Mos.ExtensionLines(1).Value
				End If

				'Set the min and max value
				ExtendRangeForFill(YMin, YMax, Mos)

				'Set the limits for the axes
				Mos.Axis(Mos.Meta.HighGroup).Ref.DataMax = XMax
				Mos.Axis(Mos.Meta.HighGroup).Ref.DataMin = XMin
				' Both axes of each pair receive the same data limits, so opposite sides stay in
				' step.
				Mos.Axis(Mos.Meta.LowGroup).Ref.DataMax = XMax
				Mos.Axis(Mos.Meta.LowGroup).Ref.DataMin = XMin

				Mos.Axis(Mos.Meta.LoNum).Ref.DataMax = YMax
				Mos.Axis(Mos.Meta.LoNum).Ref.DataMin = YMin
				Mos.Axis(Mos.Meta.HiNum).Ref.DataMax = YMax
				Mos.Axis(Mos.Meta.HiNum).Ref.DataMin = YMin

				' Cancelling exits inside both Using blocks, which still disposes the graphics and
				' the metafile.
				If Worker.CancellationPending Then Exit Sub
				'Adjust the size of the array
				ReDim Preserve P(PN)

				'Contingently display the other axes
				Call AxisScaling.SetAxisSideFlags(Mos.Axis(Mos.Meta.LowGroup).Line.Active, Mos.Axis(Mos.Meta.LowGroup).Ref.Active, Mos.Meta.ShowAxis(Mos.Meta.LoNum), Mos.Meta.ShowAxis(Mos.Meta.HiNum))
				' The line and reference flags of each numeric or group axis decide whether the
				' opposite pair of axes is shown.
				Call AxisScaling.SetAxisSideFlags(Mos.Axis(Mos.Meta.LoNum).Line.Active, Mos.Axis(Mos.Meta.LoNum).Ref.Active, Mos.Meta.ShowAxis(Mos.Meta.LowGroup), Mos.Meta.ShowAxis(Mos.Meta.HighGroup))

				'Indicate if we are logging the Y-axis (Lock the value to the axis so it can't be transfer back and forth).
				Mos.PD.LogScale(iX) = Mos.Axis(Mos.Meta.HighGroup).Scale
				' The scale setting of each axis is stored against the generic X and Y indices, so
				' later drawing reads it from PD and not from the axis.
				Mos.PD.LogScale(iY) = Mos.Axis(Mos.Meta.LoNum).Scale

				'Save the original max value and adjust
				'So the max will span the range for the factors
				PlotFormFactory.ApplyAxisScale(Mos.Axis(Mos.Meta.HighGroup), Mos.Axis(Mos.Meta.LowGroup), XMin, XMax, False)
				' Each call applies the range to one axis and its opposite partner together.
				PlotFormFactory.ApplyAxisScale(Mos.Axis(Mos.Meta.LoNum), Mos.Axis(Mos.Meta.HiNum), YMin, YMax, False)

				' In the rotated layout the first and second labels and the third and fourth
				' labels trade places, matching the swapped axis slots.
				If Mos.Meta.Rotated Then
					Dim T1 As String = Inp.SPL.Labels.TextLabel1
					Dim T2 As String = Inp.SPL.Labels.TextLabel2
					Dim T3 As String = Inp.SPL.Labels.TextLabel3
					Dim T4 As String = Inp.SPL.Labels.TextLabel4
					Inp.SPL.Labels.TextLabel1 = T2
					Inp.SPL.Labels.TextLabel2 = T1
					Inp.SPL.Labels.TextLabel3 = T4
					Inp.SPL.Labels.TextLabel4 = T3
				End If

				'Make sure the base labels get put in
				PlotRenderer3.FillTemplateText(Mos.Axis(Mos.Meta.HighGroup).Label, Inp.SPL)
				' Template text in every axis label, title, comment and legend label is filled
				' from Inp.SPL before any text is measured.
				PlotRenderer3.FillTemplateText(Mos.Axis(Mos.Meta.LowGroup).Label, Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Axis(Mos.Meta.LoNum).Label, Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Axis(Mos.Meta.HiNum).Label, Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title1(Rt), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title2(Rt), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title1(Lt), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title2(Lt), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title1(Bottom), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title2(Bottom), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title1(Top), Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Labs.Title2(Top), Inp.SPL)

				Dim k As Integer
				' Comments are 1-based, so NumComments of zero fills none.
				For k = 1 To Mos.Labs.NumComments
					PlotRenderer3.FillTemplateText(Mos.Labs.Comments(k), Inp.SPL)
				Next k
				PlotRenderer3.FillTemplateText(Mos.Legend.Label, Inp.SPL)
				PlotRenderer3.FillTemplateText(Mos.Legend.Label2, Inp.SPL)

				'Calculate the OK tic values for the axes
				If Worker.CancellationPending Then Exit Sub

				'Calculate the best tic values on the axes
				PlotRenderer3.ComputeAxisRange(Mos.Axis(Mos.Meta.LoNum))
				' Only the numeric axes get computed tic ranges; the group axes are scaled in the
				' next two calls, which also need the graphics context.
				PlotRenderer3.ComputeAxisRange(Mos.Axis(Mos.Meta.HiNum))

				'Call the grouping logic function to set the shading and location of the bars
				Call LegendDrawing.ComputeAxisScale(Mos.NumFactors, Mos.Axis(Mos.Meta.HighGroup), Inp.SPL, G1, False)
				Call LegendDrawing.ComputeAxisScale(Mos.NumFactors, Mos.Axis(Mos.Meta.LowGroup), Inp.SPL, G1, False)

				'Initialize the x-axis max and min limits
				Mos.Meta.Max(iX) = Mos.Axis(Mos.Meta.HighGroup).Ref.Maximum
				' These limits are read after the axis scaling calls, so they reflect the final
				' tic range rather than the raw data range.
				Mos.Meta.Min(iX) = Mos.Axis(Mos.Meta.HighGroup).Ref.Minimum

				Mos.Meta.Max(iY) = Mos.Axis(Mos.Meta.LoNum).Ref.Maximum
				Mos.Meta.Min(iY) = Mos.Axis(Mos.Meta.LoNum).Ref.Minimum

				'Draw the axes one at a time
				Call ForestPlotRenderer.MeasureAxisLabels(Mos.Axis(Mos.Meta.LoNum), G1, 0)
				' Label sizes are measured before LayoutAxes so the layout can reserve space for
				' them.
				Call ForestPlotRenderer.MeasureAxisLabels(Mos.Axis(Mos.Meta.HiNum), G1, 0)
				Call ForestPlotRenderer.MeasureAxisLabels(Mos.Axis(Mos.Meta.LowGroup), G1, 0)
				Call ForestPlotRenderer.MeasureAxisLabels(Mos.Axis(Mos.Meta.HighGroup), G1, 0)

				'Make the grid lines
				Call PlotFormFactory.BuildExtraLines(Mos.NumExtraLines, Mos.ExtraLines, Mos.ExtraLineAddEnds, Mos.GridLine1(Bottom), Mos.GridLine2(Bottom), Mos.GridLine1(Top), Mos.GridLine2(Top))

				'Set up the legend
				Dim length As Integer
				' The number of legend labels shown is capped by the smaller of the factor's level
				' count and the default start index.
				If Mos.NumFactors = 1 Then
					length = SpecialFunctions.I4Min(Mos.MPD.NumGrp1s, GlobalSettings.DefaultStartIndex)
					For k = 1 To length
						Mos.Legend.GroupLabels(k).ShowGroup = True
					Next k
					LegendLayout.UpdateGroupLegendVisibility(Mos.MPD.NumGrp1s, False, Mos.Legend)
				Else
					' For a legend factor number outside 1 to 4, length stays 0, so no legend
					' labels are shown.
					Select Case Mos.MPD.LegendFactorNo
						Case 1
							length = SpecialFunctions.I4Min(Mos.MPD.NumGrp1s, GlobalSettings.DefaultStartIndex)
						Case 2
							length = SpecialFunctions.I4Min(Mos.MPD.NumGrp2s, GlobalSettings.DefaultStartIndex)
						Case 3
							length = SpecialFunctions.I4Min(Mos.MPD.NumGrp3s, GlobalSettings.DefaultStartIndex)
						Case 4
							length = SpecialFunctions.I4Min(Mos.MPD.NumGrp4s, GlobalSettings.DefaultStartIndex)
					End Select
					For k = 1 To length
						Mos.Legend.GroupLabels(k).ShowGroup = True
					Next k
					LegendLayout.UpdateGroupLegendVisibility(length, False, Mos.Legend)
				End If

				'Group Data associate with the legend
				LegendLayout.LayoutLegendTitles(1, Mos.Legend, G1)

				' Entry is resized from NumEntries plus ten spare slots between the two passes, so
				' the second pass works with an array sized after the first.
				Call DrawLegendEntries(1, Mos, G1)

				'Set the legend size
				ReDim Mos.Legend.Entry(Mos.Legend.NumEntries + 10)
				Call DrawLegendEntries(2, Mos, G1)
				' The legend is fitted to the data area before LayoutAxes, which comes next.
				LegendLayout.FitLegendLayout(Mos.PD.DataWidth, Mos.PD.DataHeight, Mos.Legend)

				If Worker.CancellationPending Then Exit Sub
				' LayoutAxes must follow the label measuring and legend fitting above, since the
				' AxisLoc and edge values read below come from it.
				Call LayoutAxes(Mos, G1)

				'Draw any background fill within the plotting window
				If Mos.PD.ShowBackgroundFill <> 0 Then AxisHelper.FillRectangle(Mos.PD.BackgroundTransparency, Mos.PD.BackgroundFill, 0, Mos.Meta.RightEdge, 0, Mos.Meta.Bottom, G1)

				If Mos.PD.ShowBackgroundFrame <> 0 Then AxisHelper.DrawBoxOutline(Mos.PD.BackgroundFrame, 0, Mos.Meta.RightEdge, 0, Mos.Meta.Bottom, G1)

				'Calculate the extended plot edges
				Dim Right As Integer = Mos.Meta.AxisLoc(Top) + Mos.Meta.iExtend(Top)
				' The interior rectangle takes each axis location and pushes it outward by that
				' side's iExtend amount.
				Dim Left As Integer = Mos.Meta.AxisLoc(Bottom) - Mos.Meta.iExtend(Bottom)
				Dim Top2 As Integer = Mos.Meta.AxisLoc(Lt) + Mos.Meta.iExtend(Lt)
				Dim Bottom2 As Integer = Mos.Meta.AxisLoc(Rt) - Mos.Meta.iExtend(Rt)

				'Draw any background fill within the plotting window
				If Mos.PD.ShowInteriorFill <> 0 Then AxisHelper.FillRectangle(Mos.PD.InteriorTransparency, Mos.PD.InteriorFill, Left, Right, Bottom2, Top2, G1)

				'Locate the max X index and locate the uniform transformation
				Call ChartRenderer2.ComputeSlopeIntercept(Mos.Meta.Min(iY), Mos.Meta.Max(iY), SpecialFunctions.GetAbsAxis(Mos.Meta.AxisLoc(Mos.Meta.LowGroup), 0), SpecialFunctions.GetAbsAxis(Mos.Meta.AxisLoc(Mos.Meta.HighGroup), 0), Mos.Meta.Intercept(iY), Mos.Meta.Slope(iY))
				' Each axis pair's data minimum and maximum are mapped to the absolute pixel
				' positions of the perpendicular pair's axis locations, giving a linear slope and
				' intercept per direction.
				Call ChartRenderer2.ComputeSlopeIntercept(Mos.Meta.Min(iX), Mos.Meta.Max(iX), SpecialFunctions.GetAbsAxis(Mos.Meta.AxisLoc(Mos.Meta.LoNum), 0), SpecialFunctions.GetAbsAxis(Mos.Meta.AxisLoc(Mos.Meta.HiNum), 0), Mos.Meta.Intercept(iX), Mos.Meta.Slope(iX))

				'Save the offset and slope to the axes
				Mos.Axis(Mos.Meta.LowGroup).Intercept = Mos.Meta.Intercept(iX)
				' Both axes of a pair share one slope and intercept, so values drawn against
				' either side land in the same place.
				Mos.Axis(Mos.Meta.LowGroup).Slope = Mos.Meta.Slope(iX)
				Mos.Axis(Mos.Meta.HighGroup).Intercept = Mos.Meta.Intercept(iX)
				Mos.Axis(Mos.Meta.HighGroup).Slope = Mos.Meta.Slope(iX)
				Mos.Axis(Mos.Meta.LoNum).Intercept = Mos.Meta.Intercept(iY)
				Mos.Axis(Mos.Meta.LoNum).Slope = Mos.Meta.Slope(iY)
				Mos.Axis(Mos.Meta.HiNum).Intercept = Mos.Meta.Intercept(iY)
				Mos.Axis(Mos.Meta.HiNum).Slope = Mos.Meta.Slope(iY)

				If Worker.CancellationPending Then Exit Sub

				'Display the number under each group and factor
				Call AxisHelper.GroupCount(-1, Mos.Axis(Mos.Meta.LoVert), Mos.Meta, G1)
				' GroupCount is called for all four axes through the vertical and horizontal role
				' slots, so it works for both orientations.
				Call AxisHelper.GroupCount(-1, Mos.Axis(Mos.Meta.HiVert), Mos.Meta, G1)
				Call AxisHelper.GroupCount(-1, Mos.Axis(Mos.Meta.HiHort), Mos.Meta, G1)
				Call AxisHelper.GroupCount(-1, Mos.Axis(Mos.Meta.LoHort), Mos.Meta, G1)

				' ComputeObjectOrder fills Mos.Order and Mos.NumOrder, which drive the drawing
				' loop below.
				Call ComputeObjectOrder(Mos)

				'Save the limits on the bar
				Mos.BarS.XMin = Mos.Axis(Mos.Meta.LowGroup).Ref.Minimum
				' The bar limits come from the group axis after scaling, so they match its final
				' range.
				Mos.BarS.XMax = Mos.Axis(Mos.Meta.LowGroup).Ref.Maximum

				'Initialize the draw order
				Dim AxisOrder() As Integer
				Dim AxOrder As Integer
				' AxisOrder translates each entry of Mos.Order into one of the drawing cases
				' below; a value with no case draws nothing.
				Call PlotFormFactory.FillIndexTable(0, AxOrder, AxisOrder)

				Dim j As Integer
				For j = 0 To Mos.NumOrder
					If Worker.CancellationPending Then Exit Sub
					' Cancellation is checked before each drawn part, so a cancel can leave a
					' partly drawn metafile.
					Dim L As Integer = AxisOrder(Mos.Order(j))
					Select Case L
						Case 0 'Draw the title lines for x axis
							'---Titles
							Call PlotRenderer3.DrawTextLineOffset(Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.iPlot(Bottom), Mos.Meta.iPlot(Top), Mos.Meta.Title1(Rt), Rt, Mos.Labs.Title1(Rt), G1)
							Call PlotRenderer3.DrawTextLineOffset(Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.iPlot(Bottom), Mos.Meta.iPlot(Top), Mos.Meta.Title2(Rt), Rt, Mos.Labs.Title2(Rt), G1)
							Call PlotRenderer3.DrawTextLineOffset(Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.iPlot(Bottom), Mos.Meta.iPlot(Top), Mos.Meta.Title1(Lt), Lt, Mos.Labs.Title1(Lt), G1)
							Call PlotRenderer3.DrawTextLineOffset(Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.iPlot(Bottom), Mos.Meta.iPlot(Top), Mos.Meta.Title2(Lt), Lt, Mos.Labs.Title2(Lt), G1)
							Call PlotRenderer3.DrawTextLine(Mos.Meta.Title1(Bottom), Mos.Meta.AxisLoc(Rt), Mos.Meta.AxisLoc(Lt), Bottom, Mos.Labs.Title1(Bottom), G1)
							Call PlotRenderer3.DrawTextLine(Mos.Meta.Title2(Bottom), Mos.Meta.AxisLoc(Rt), Mos.Meta.AxisLoc(Lt), Bottom, Mos.Labs.Title2(Bottom), G1)
							Call PlotRenderer3.DrawTextLine(Mos.Meta.Title1(Top), Mos.Meta.AxisLoc(Rt), Mos.Meta.AxisLoc(Lt), Top, Mos.Labs.Title1(Top), G1)
							Call PlotRenderer3.DrawTextLine(Mos.Meta.Title2(Top), Mos.Meta.AxisLoc(Rt), Mos.Meta.AxisLoc(Lt), Top, Mos.Labs.Title2(Top), G1)
						'---Titles
						Case 1 'Draw the title lines for y axis
							Call PlotRenderer3.DrawTextLineOffset(Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.AxisLabelLoc(Rt), Mos.Meta.HiHort, Mos.Axis(Mos.Meta.HiHort).Label, G1)
							Call PlotRenderer3.DrawTextLineOffset(Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.AxisLoc(Bottom), Mos.Meta.AxisLoc(Top), Mos.Meta.AxisLabelLoc(Lt), Mos.Meta.LoHort, Mos.Axis(Mos.Meta.LoHort).Label, G1)
							Call PlotRenderer3.DrawTextLine(Mos.Meta.AxisLabelLoc(Bottom), Mos.Meta.AxisLoc(Rt), Mos.Meta.AxisLoc(Lt), Mos.Meta.LoVert, Mos.Axis(Mos.Meta.LoVert).Label, G1)
							Call PlotRenderer3.DrawTextLine(Mos.Meta.AxisLabelLoc(Top), Mos.Meta.AxisLoc(Rt), Mos.Meta.AxisLoc(Lt), Mos.Meta.HiVert, Mos.Axis(Mos.Meta.HiVert).Label, G1)
						Case 2 'Horizontal Reference lines

							'Lets draw any horizontal axis lines
							If Mos.Axis(Mos.Meta.HiHort).Ref.Active <> 0 Then
								'Display the horizontal lines
								Call ChartRenderer2.DrawAxisLabels(Mos.Axis(Mos.Meta.HiHort), G1, False)
							End If

							If Mos.Axis(Mos.Meta.LoHort).Ref.Active <> 0 Then
								'Display the horizontal lines
								Call ChartRenderer2.DrawAxisLabels(Mos.Axis(Mos.Meta.LoHort), G1, False)
							End If

						' Cases 4, 5 and 6 all pass the case number on, so DrawThreeWayMosaic
						' decides which part of the mosaic to draw.
						Case 4
							DrawThreeWayMosaic(L, Mos, G1)
						Case 5
							DrawThreeWayMosaic(L, Mos, G1)
						Case 6
							DrawThreeWayMosaic(L, Mos, G1)
						' The legend is drawn only when ShowLegend is nonzero, though its entries
						' and size were worked out above in either case.
						Case 7 'Draw the legend
							If Mos.Legend.ShowLegend <> 0 Then
								DrawLegend(Mos, G1)
							End If
					End Select
				Next j

			End Using
		End Using

	End Sub

End Module
End Namespace
