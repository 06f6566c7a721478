' Picks the fill settings for a plot's legend swatch and numbers the visible plot objects in their
' configured order. It also builds sample rows for a violin plot and measures, lays out and draws
' the symbol-label entries of a legend. DrawLegend is meant to run in phases. Phase 1 measures
' text and symbols and records maxima, phase 2 stores per-entry sizes, and phase 3 draws at
' positions read from the entry records. State passes between calls only through plot.Legend and
' its SymbolLabels: EntryId, VertPosition, MaxBoxHeight, MaxTHeight and the stored widths, heights
' and radii. Nothing in this module resets those counters.
Namespace Reporting
Partial Module LegendRenderer
	''' <summary>
	''' Chooses the fill by plot kind. Any kind not listed returns the default value of the
	''' structure.
	''' </summary>
	Friend Function GetFillGroupsStructure(ByRef plot As ViolinPlotStructure, ByVal position As ZENDEZO.Enums._TopBottom) As LegendStructures.FillGroupsStructure
		Select Case plot.PlotType
			Case ZENDEZO.Enums.PlotKind.First2
				' With no sections only side 0 is used, whatever the position; with sections,
				' Bottom reads side 1 and every other position reads side 0.
				If plot.Box.NumSections = 0 Then
					GetFillGroupsStructure = plot.Box.Side(0).BoxFill
				Else
					If position = ZENDEZO.Enums._TopBottom.Bottom Then
						GetFillGroupsStructure = plot.Box.Side(1).BoxFill
					Else
						GetFillGroupsStructure = plot.Box.Side(0).BoxFill
					End If
				End If
			Case ZENDEZO.Enums.PlotKind.Second
				GetFillGroupsStructure = plot.ErrBar.Fill
			Case ZENDEZO.Enums.PlotKind.Fourth
				GetFillGroupsStructure = plot.HP.Histo.FillG
			Case ZENDEZO.Enums.PlotKind.Third
				GetFillGroupsStructure = plot.Density.Fill
			Case ZENDEZO.Enums.PlotKind.Fifth
				' The dot plot has no fill field of its own, so the fill is built by
				' AxisHelper.ToFillGroups.
				GetFillGroupsStructure = AxisHelper.ToFillGroups(plot.DotPlot)
			Case ZENDEZO.Enums.PlotKind.Sixth
				' Reads segment 1, not segment 0.
				GetFillGroupsStructure = plot.PTile.Seg(1).FillGroups
		End Select
	End Function
	''' <summary>
	''' Gives each visible object a rank from 1 upward, in the order its id first appears in
	''' plot.Order, and stores the rank in ObjOrder at the object's id. Ids 10 to 15 index ObjOrder,
	''' so NumOrder must be at least the largest id used. Hidden objects keep 0 after the ReDim. For
	''' example, with Order = {12, 11} and both density and box shown, density gets 1 and box gets
	''' 2.
	''' </summary>
	Public Sub AssignObjectOrder(ByRef plot As ViolinPlotStructure)
		plot.NumObjects = 0
		Dim pass As Integer
		Dim orderIndex As Integer = 0
		ReDim plot.ObjOrder(plot.NumOrder)
		' shown(k) pairs with objectIds(k); slot 0 is padding so both arrays are read from 1. A
		' nonzero flag means visible.
		Dim shown() As Integer = {0, plot.Box.ShowBoxPlot, plot.Box.ShowDotPlot, plot.ErrBar.ShowErrorBar, plot.PTile.ShowPercentilePlot, plot.Density.ShowDensity, plot.HP.Active}
		Dim objectIds() As Integer = {0, 11, 13, 14, 10, 12, 15}
		' A flag is cleared once its object is numbered, so duplicate ids in Order are ranked only
		' once and passes after the first find nothing new.
		For pass = 1 To 6
			For orderIndex = 0 To plot.NumOrder
				For k As Integer = 1 To 6
					If shown(k) Then
						If plot.Order(orderIndex) = objectIds(k) Then
							plot.NumObjects = plot.NumObjects + 1
							plot.ObjOrder(plot.Order(orderIndex)) = plot.NumObjects
							shown(k) = 0
							' Leaves only the k loop, so scanning continues with the next Order
							' slot.
							Exit For
						End If
					End If
				Next
			Next
		Next
	End Sub
	''' <summary>
	''' Fills plotIn with synthetic rows: each group-by-subgroup pair gets NumPointsPerGroup points.
	''' The value set is picked by plotIn.SPL.ProcDataInputType, while the inputType argument is
	''' only passed on to ScalePlotArray.
	''' </summary>
	Public Sub FillViolinPlotData(ByRef limits As LegendStructures.DataLimitsType, ByRef plotIn As ViolinPlotInStructure, ByVal inputType As ZENDEZO.Enums._ProcDataInputType)
		plotIn.SPL.Labels.Initialize()
		Dim groupIndex As Integer
		Dim lowValue As Double = 3
		Dim highValue As Double = 118
		' Index 0 is a placeholder; points are read from index 1, giving 39 values from 3 to 118.
		Dim values() As Double = {0, lowValue, 5, 10, 11, 12, 13, 14, 15, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 45, 46, 47, 48, 49, 50, 55, 57, 83, highValue}
		Select Case plotIn.SPL.ProcDataInputType
			Case 4, 5
				' A single point at the midpoint, (118 - 3) / 2 = 57.5.
				values = {0, (highValue - lowValue) / 2}
				limits.NumPointsPerGroup = 1
			Case 6, 7
				values = {0, 0}
				limits.NumPointsPerGroup = 1
			Case Else
				values = {0, lowValue, 5, 10, 11, 12, 13, 14, 15, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 45, 46, 47, 48, 49, 50, 55, 57, 83, highValue}
				' The upper bound is 39, so each group gets 39 points.
				limits.NumPointsPerGroup = values.GetUpperBound(0)
		End Select
		plotIn.SPL.NumGrp1s = SpecialFunctions.Add(limits.NumGroups, 1)
		plotIn.SPL.NumGrp2s = SpecialFunctions.Add(limits.NumSubGroups, 1)
		plotIn.SPL.NumGroups = plotIn.SPL.NumGrp1s * plotIn.SPL.NumGrp2s
		' The row array is sized from these counts, while the fill loop below writes NumGroups ×
		' NumSubGroups × points rows from index 1; index 0 is not written.
		plotIn.SPL.NumRows = plotIn.SPL.NumGroups * limits.NumPointsPerGroup
		ReDim plotIn.SPL.GroupName(plotIn.SPL.NumGroups)
		Dim groupNo As Integer
		For groupNo = 1 To plotIn.SPL.NumGroups
			' Each name is a string-table entry followed by the group number.
			plotIn.SPL.GroupName(groupNo) = StringTable.ReadString(62041) & CStr(groupNo)
		Next
		ReDim plotIn.SPL.Grp1Name(limits.NumGroups)
		Dim grp1No As Integer
		' When there is a single subgroup level, first-level names use a different string-table
		' entry.
		If plotIn.SPL.NumGrp2s = 1 Then
			For grp1No = 1 To limits.NumGroups
				plotIn.SPL.Grp1Name(grp1No) = StringTable.ReadString(372941) & CStr(grp1No)
			Next
		Else
			For grp1No = 1 To limits.NumGroups
				plotIn.SPL.Grp1Name(grp1No) = StringTable.ReadString(565085) & CStr(grp1No)
			Next
		End If
		ReDim plotIn.SPL.Grp2Name(limits.NumSubGroups)
		Dim grp2No As Integer
		For grp2No = 1 To limits.NumSubGroups
			plotIn.SPL.Grp2Name(grp2No) = StringTable.ReadString(565092) & CStr(grp2No)
		Next
		ReDim plotIn.XYData(plotIn.SPL.NumRows)
		Dim rowIndex As Integer = 0
		groupIndex = 0
		Dim grp1 As Integer
		For grp1 = 1 To limits.NumGroups
			For grp2 As Integer = 1 To limits.NumSubGroups
				groupIndex = groupIndex + 1
				For pointNo As Integer = 1 To limits.NumPointsPerGroup
					rowIndex = rowIndex + 1
					With plotIn.XYData(rowIndex)
						.Grp1 = grp1
						.Grp2 = grp2
						.Group = groupIndex
						' Each subgroup is scaled down by the fourth root of its number. Subgroup
						' 1 is unchanged; subgroup 16 divides by 2, so 40 becomes 20.
						.Y = values(pointNo) / Math.Pow(grp2, 0.25)
						.F = 1
						' X is the first-level group number, so groups sit at x = 1, 2, and so on.
						.X = grp1
						.Text = rowIndex.ToString
					End With
					Select Case plotIn.SPL.ProcDataInputType
						Case 4, 5
							' The error delta is 5% of Y. For Y = 57.5 that is 2.875, giving
							' bounds 54.625 and 60.375.
							plotIn.XYData(rowIndex).ErrY.UserDelta = plotIn.XYData(rowIndex).Y / 20
							plotIn.XYData(rowIndex).ErrY.UserLowerBound = plotIn.XYData(rowIndex).Y - plotIn.XYData(rowIndex).ErrY.UserDelta
							plotIn.XYData(rowIndex).ErrY.UserUpperBound = plotIn.XYData(rowIndex).Y + plotIn.XYData(rowIndex).ErrY.UserDelta
						Case 6, 7
							' A fixed delta of 15 around Y = 0 gives bounds -15 and 15.
							plotIn.XYData(rowIndex).ErrY.UserDelta = 15
							plotIn.XYData(rowIndex).ErrY.UserLowerBound = plotIn.XYData(rowIndex).Y - plotIn.XYData(rowIndex).ErrY.UserDelta
							plotIn.XYData(rowIndex).ErrY.UserUpperBound = plotIn.XYData(rowIndex).Y + plotIn.XYData(rowIndex).ErrY.UserDelta
					End Select
				Next
			Next
		Next
		' With custom limits, the rows written are rescaled. ScalePlotArray gets the row count,
		' the 3 to 118 source range and an axis whose plot range is YMin to YMax.
		If limits.Custom = 1 Then
			Dim axis As LegendStructures.AxisParmsType
			axis.Ref.MinPlot = limits.YMin
			axis.Ref.MaxPlot = limits.YMax
			axis.Scale = 1
			ScalePlotArray(rowIndex, lowValue, highValue, axis, plotIn.XYData, inputType)
		End If
	End Sub
	''' <summary>
	''' Runs once per phase over symbol labels 1 to NumSLab. Label 0 is never drawn; it supplies the
	''' default font, layout, colour and symbol size.
	''' </summary>
	Public Sub DrawLegend(ByVal phase As Integer, ByRef plot As ViolinPlotStructure, ByRef gfx As Graphics)
		Dim textLine As LegendStructures.TextLineStructure
		Dim textHeight As Single
		Dim titleLine As LegendStructures.TextLineStructure
		Dim titleHeight, titleWidth, textWidth, rowHeight As Single
		textLine.AllocateArrays()
		titleLine.AllocateArrays()
		Dim column As Integer = 0
		Dim k As Integer
		For k = 1 To plot.Legend.NumSLab
			With plot.Legend.SymbolLabels(k)
				column = 0
				' Validity is recomputed on every call: an extra symbol is valid only when both of
				' its locations are numeric.
				With plot.ExtraSymbols.Ref(k)
					.Valid = 0
					If (IsNumeric(.LocationX)) Then
						If (IsNumeric(.LocationY)) Then .Valid = 1
					End If
				End With
				If .Show <> 0 And (plot.ExtraSymbols.Ref(k).Active = 1) And (plot.ExtraSymbols.Ref(k).Valid = 1) Then
					If (phase = 1) Then
						' Only phase 1 registers sections, with column reset to 0 for each label.
						LegendLayout.AddLegendSection(column, plot.Legend.SymbolLabels(k).NewColumn, plot.Legend)
					End If
					' titleLine is only refreshed for custom titles, and it is only measured or
					' drawn in that case.
					If (.CustomTitle = 1) Then titleLine = .Title.Clone()
					Dim symbol As LegendStructures.SymbolStructure = plot.ExtraSymbols.Group(k).Clone()
					If (.CustomFont = 0) Then
						textLine = plot.Legend.SymbolLabels(0).TxT.Clone()
						' Colour source 0 keeps the default text colour, 1 takes the symbol's fill
						' and its transparency, and 2 takes the border colour and its
						' transparency.
						Select Case (plot.Legend.SLabColorSource)
							Case 0
								textLine.Color = plot.Legend.SymbolLabels(0).TxT.Color
							Case 1
								textLine.Color = AxisScaling.GetFillArgb(symbol.Fill)
								textLine.Transparency = symbol.FillTransparency
							Case 2
								textLine.Color = symbol.BorderColor.ToArgb
								textLine.Transparency = symbol.BorderColorTransparency
						End Select
					Else
						textLine = .TxT.Clone()
					End If
					' The layout source is chosen apart from the font source, so a label can have
					' a custom font with the default layout, or the reverse.
					If (.CustomLayout = 0) Then
						AxisScaling.CopyTextLineStyle(plot.Legend.SymbolLabels(0).TxT, textLine)
					Else
						AxisScaling.CopyTextLineStyle(.TxT, textLine)
					End If
					textLine.VertAlign(textLine.LayType) = 0
					textLine.Text = plot.Legend.SymbolLabels(k).TxT.Text
					' EntryId goes up once per shown label in every phase. Phases 2 and 3 reach
					' the same Entry slot as phase 1 only if EntryId starts from the same value on
					' each call.
					plot.Legend.EntryId = plot.Legend.EntryId + 1
					Select Case phase
						Case 1
							plot.Legend.NumEntries = plot.Legend.NumEntries + 1
							If (.CustomTitle = 1) Then
								ChartRenderer2.MeasureTextLine(titleLine, .TitleWidth, .TitleHeight, gfx)
							Else
								.TitleWidth = 0
								.TitleHeight = 0
							End If
							titleHeight = .TitleHeight
							titleWidth = .TitleWidth
							ChartRenderer2.MeasureTextLine(textLine, .TWidth, .THeight, gfx)
							If (.THeight > plot.Legend.MaxTHeight) Then
								plot.Legend.MaxTHeight = .THeight
							End If
							textWidth = .TWidth
							textHeight = .THeight
							' SymbolSize is a percent, so 150 gives a scale of 1.5. The per-label
							' scale is 1 unless CustomSize is set.
							Dim baseScale As Single = CSng(plot.Legend.SymbolLabels(0).SymbolSize * 0.01)
							Dim entryScale As Single
							If (plot.Legend.SymbolLabels(k).CustomSize = 0) Then
								entryScale = 1
							Else
								entryScale = CSng(plot.Legend.SymbolLabels(k).SymbolSize * 0.01)
							End If
							Dim scaledRadius, squareRadius As Single
							Select Case plot.Legend.SLabDisplayAsSquares
								Case 0
									Select Case plot.Legend.SLabUseActualSymSize
										Case 0
											' Scales the stored radius by both scales and the
											' symbol's own percent: radius 4, scales 1.5 and 1,
											' percent 50 gives 3.
											If (symbol.PcntSize > 0) Then
												symbol.Radius = CSng(symbol.Radius * baseScale * entryScale * symbol.PcntSize * 0.01)
											Else
												symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * baseScale * entryScale
											End If
											symbol.PcntSize = 100
										Case 1
											' The radius follows the text height: text height 17
											' with both scales 1 gives 5. The border scales with
											' font size over 12, so 18 pt gives 1.5 times the
											' border.
											scaledRadius = CSng(textHeight / 3.4 * baseScale * entryScale)
											symbol.Radius = scaledRadius
											symbol.PcntSize = 100
											symbol.BorderWidth = symbol.BorderWidth * (textLine.Font.Size / 12)
									End Select
								Case 1
									' Square mode sizes from text height like the case above, but
									' forces shape -4 and removes the border.
									squareRadius = CSng(textHeight / 3.4 * baseScale * entryScale)
									symbol.Shape.Value = -4
									symbol.BorderWidth = 0
									symbol.Radius = squareRadius
									symbol.PcntSize = 100
							End Select
							' The radius is saved so phases 2 and 3 reuse the phase 1 result; the
							' symbol is cloned again on each call.
							.SymRadius = symbol.Radius
						Case 2
							' Phases 2 and 3 reload the phase 1 measurements from the label and
							' only repeat the border and shape changes.
							textWidth = .TWidth
							textHeight = .THeight
							titleHeight = .TitleHeight
							titleWidth = .TitleWidth
							symbol.Radius = .SymRadius
							symbol.PcntSize = 100
							Select Case plot.Legend.SLabDisplayAsSquares
								Case 0
									If (plot.Legend.SLabUseActualSymSize = 1) Then
										symbol.BorderWidth = symbol.BorderWidth * (textLine.Font.Size / 12)
									End If
								Case 1
									symbol.Shape.Value = -4
									symbol.BorderWidth = 0
							End Select
						Case 3
							textWidth = .TWidth
							textHeight = .THeight
							titleHeight = .TitleHeight
							titleWidth = .TitleWidth
							symbol.Radius = .SymRadius
							symbol.PcntSize = 100
							Select Case plot.Legend.SLabDisplayAsSquares
								Case 0
									If (plot.Legend.SLabUseActualSymSize = 1) Then
										symbol.BorderWidth = symbol.BorderWidth * (textLine.Font.Size / 12)
									End If
								Case 1
									symbol.Shape.Value = -4
									symbol.BorderWidth = 0
							End Select
					End Select
					' Spacing type 0 uses each row's own height while measuring, then the tallest
					' row (MaxBoxHeight) in phases 2 and 3 so rows are even. Type 1 always uses
					' each row's own height, built from the text height plus 2.8 times the radius.
					Select Case plot.Legend.VertSpacingType
						Case 0
							Select Case phase
								Case 1
									rowHeight = SpecialFunctions.Add(textHeight, symbol.Radius * 2.8)
								Case 2, 3
									rowHeight = plot.Legend.MaxBoxHeight
							End Select
						Case 1
							rowHeight = SpecialFunctions.Add(textHeight, symbol.Radius * 2.8)
					End Select
					Dim labelHeight As Single = CSng(rowHeight * 0.8)
					' The entry array is created lazily with 11 slots. It is grown with Preserve
					' to EntryId + 10 whenever EntryId passes the last index: at EntryId 11 it
					' grows to 22 slots.
					If plot.Legend.Entry Is Nothing Then
						ReDim plot.Legend.Entry(10)
					End If
					Dim lastEntry As Integer = plot.Legend.Entry.Count - 1
					If lastEntry < plot.Legend.EntryId Then
						ReDim Preserve plot.Legend.Entry(plot.Legend.EntryId + 10)
					End If
					Select Case phase
						Case 1
							If plot.Legend.SymbolLabels(k).ShowVertSpace Then
								plot.Legend.Entry(plot.Legend.EntryId).VerticalSpace = plot.Legend.SymbolLabels(k).VerticalSpace
							End If
						Case 2
							With plot.Legend.Entry(plot.Legend.EntryId)
								' Height first holds the starting VertPosition; after the advance
								' below it becomes end minus start.
								.Height = plot.Legend.VertPosition
								.TitleHeight = titleHeight
								.TitleWidth = titleWidth
								.WidthText = textWidth
								' Shape -999 is measured by PlotRenderer3. Other shapes take
								' radius × 2.8 plus the border, so radius 5 with border 1 gives
								' 15.
								Select Case symbol.Shape.Value
									Case -999
										.WidthSymbol = PlotRenderer3.MeasureSymbolHeight(symbol, gfx)
									Case Else
										.WidthSymbol = CSng(symbol.Radius * 2.8 + symbol.BorderWidth)
								End Select
								If plot.Legend.SymbolLabels(k).ShowVertSpace Then
									.VerticalSpace = plot.Legend.SymbolLabels(k).VerticalSpace
								End If
							End With
						Case 3
							Dim boxHeight As Single
							Dim entryTop As Integer
							' Orientation 1 uses the entry's MaxHeight as the box height;
							' otherwise the row height is used.
							If (plot.Legend.Orientation = 1) Then
								boxHeight = plot.Legend.Entry(plot.Legend.EntryId).MaxHeight
							Else
								boxHeight = rowHeight
							End If
							' The entry top adds the legend top, inside margin 2, the legend title
							' height, the spacing before and the entry's Vert offset.
							entryTop = plot.Legend.Top + plot.Legend.MarginInside(2) + plot.Legend.THeightTitle + plot.Legend.SpacingBefore + plot.Legend.Entry(plot.Legend.EntryId).Vert
							If plot.Legend.SymbolLabels(k).CustomTitle = 1 Then
								Dim entryWidth As Single = plot.Legend.Entry(plot.Legend.EntryId).WidthEntry
								Dim titleLeft As Single = plot.Legend.Left + plot.Legend.MarginInside(0) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol
								PlotFormFactory.DrawTextLine(titleLine, entryWidth, titleHeight, CInt(titleLeft), entryTop, 1, gfx)
								' In orientation 0 the entry moves down by its own title. In
								' orientation 1 it moves down by MaxTitleHeight instead, so
								' entries line up whether or not they have a title.
								If (plot.Legend.Orientation = 0) Then
									entryTop = entryTop + titleHeight
								End If
							End If
							If (plot.Legend.Orientation = 1) Then
								entryTop = entryTop + plot.Legend.Entry(plot.Legend.EntryId).MaxTitleHeight
							End If
							' The text starts 5% of its height below the top. When it is shorter
							' than the box it is centred: box 31 and text 17 give a gap of 14 and
							' a shift of 7.
							Dim textTop As Integer = entryTop + (textHeight * 0.05)
							Dim symbolX As Single = plot.Legend.Left + plot.Legend.MarginInside(0) + plot.Legend.Entry(plot.Legend.EntryId).HortSymbol + plot.Legend.Entry(plot.Legend.EntryId).SymbolSpace / 2
							' The symbol is centred in SymbolSpace and placed at box height / 2.1,
							' slightly below the middle.
							Dim symbolY As Single = entryTop + boxHeight / 2.1
							Dim textLeft As Single = plot.Legend.Left + plot.Legend.MarginInside(0) + plot.Legend.Entry(plot.Legend.EntryId).HortText
							If (textHeight < boxHeight) Then
								Dim heightGap As Single = Math.Abs(boxHeight - textHeight)
								textTop = textTop + (heightGap * 0.5)
							End If
							' Text shorter than the tallest label moves right by 15% of the
							' difference: 20 versus 17 gives 0.45.
							If (textHeight < plot.Legend.MaxTHeight) Then
								Dim heightShift As Single = Math.Abs(plot.Legend.MaxTHeight - textHeight)
								textLeft = textLeft + (heightShift * 0.15)
							End If
							PlotFormFactory.DrawTextLine(textLine, textWidth, rowHeight, CInt(textLeft), textTop, 1, gfx)
							AxisHelper.DrawSymbol(symbol, symbolX, symbolY, gfx)
					End Select
					' VertPosition advances by the same height rule as above, then by the spacing
					' before and after, plus the label's vertical space in orientation 0.
					Select Case plot.Legend.VertSpacingType
						Case 0
							Select Case phase
								Case 1
									plot.Legend.VertPosition = plot.Legend.VertPosition + rowHeight
								Case 2, 3
									plot.Legend.VertPosition = plot.Legend.VertPosition + plot.Legend.MaxBoxHeight
							End Select
						Case 1
							plot.Legend.VertPosition = plot.Legend.VertPosition + rowHeight
					End Select
					plot.Legend.VertPosition = plot.Legend.VertPosition + (plot.Legend.SpacingBefore + plot.Legend.SpacingAfter)
					If plot.Legend.Orientation = 0 AndAlso plot.Legend.SymbolLabels(k).ShowVertSpace <> 0 Then
						plot.Legend.VertPosition = plot.Legend.VertPosition + plot.Legend.SymbolLabels(k).VerticalSpace
					End If
					Select Case phase
						Case 1
							' MaxBoxHeight is raised in phases 1 and 2 only; phase 3 just reads
							' it.
							If (rowHeight > plot.Legend.MaxBoxHeight) Then
								plot.Legend.MaxBoxHeight = rowHeight
							End If
						Case 2
							plot.Legend.Entry(plot.Legend.EntryId).Height = plot.Legend.VertPosition - plot.Legend.Entry(plot.Legend.EntryId).Height
							If (rowHeight > plot.Legend.MaxBoxHeight) Then
								plot.Legend.MaxBoxHeight = rowHeight
							End If
						Case 3
					End Select
				End If
			End With
		Next
	End Sub

    ''' <summary>The input of the violin plot dialog: the plot parameters, the data rows and the saved settings text.</summary>
    <Serializable()>
    Public Structure ViolinPlotInStructure : Implements ICloneable
        Public SPL As SpInParmsType
        Public XYData() As PlotArrayType
        Public InString As String

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Assigning the structure copies every field, so the reference fields are shared until
            ' they are replaced below.
            Dim copy As ViolinPlotInStructure = Me
            copy.SPL = CType(SPL.Clone, SpInParmsType)
            ' A null data array stays Nothing in the copy; otherwise the copy gets its own array
            ' from Array.Clone.
            If XYData IsNot Nothing Then copy.XYData = CType(XYData.Clone(), PlotArrayType())
            Return copy
        End Function
    End Structure
End Module
End Namespace
