' Lays out and paints the group entries of a pie chart legend in three passes selected by
' passType. Pass 1 measures each entry's title, label and symbol radius, pass 2 records positions
' and widths into legend.Entry, and pass 3 draws the title, label and slice symbol at those stored
' offsets. Every pass walks the groups in legend.GroupOrder and advances legend.EntryId and
' legend.VertPosition the same way, so an entry slot names the same group in each pass only when
' the caller starts both from the same values each time. Pass 1 caches TWidth, THeight,
' TitleHeight and SymRadius on the group label for the later passes, and the legend-wide maxima
' MaxTHeight and MaxBoxHeight it gathers drive the spacing and text nudging in passes 2 and 3.
Namespace Reporting
Partial Module LegendLayout
	Public Sub DrawLegend(ByVal passType As Integer, ByVal lastGroup As Integer, ByVal chart As LegendStructures.PieChartType, ByRef legend As LegendStructures.LegendType, ByRef gr As Graphics)
		Dim textLine, titleLine As LegendStructures.TextLineStructure : Dim textHeight As Single
		Dim titleHeight, titleWidth, textWidth, boxHeight As Single
		Dim slice As LegendStructures.SliceStructure
		textLine.AllocateArrays()
		titleLine.AllocateArrays()
		Dim column As Integer = 0
		For orderIndex = 1 To legend.NumGLab
			Dim groupIndex As Integer = legend.GroupOrder(orderIndex)
			' A group is skipped when it is hidden, when group display is off, or when its index
			' exceeds lastGroup, and a skipped group uses no entry slot.
			With legend.GroupLabels(groupIndex) : column = 0 : If (Not .Show = 0) And legend.ShowGroups = 1 And groupIndex <= lastGroup Then
						' FillType 1 makes the group take group 0's fill and transparency instead
						' of its own.
						Select Case chart.SliceFill.Group(groupIndex).FillType
							Case 1
								slice.Fill = CType(chart.SliceFill.Group(0).Fill.Clone, LegendStructures.FillStructure) : slice.FillTransparency = chart.SliceFill.Group(0).Transparency
							Case Else
								slice.Fill = CType(chart.SliceFill.Group(groupIndex).Fill.Clone, LegendStructures.FillStructure) : slice.FillTransparency = chart.SliceFill.Group(groupIndex).Transparency
						End Select
						If chart.PlotData.ShowSliceFill = 0 Then slice.Fill = GlobalSettings.DefaultGraphicsStyle.Fills(1)
						' Border lines follow the same rule: a Base fill type takes group 0's
						' line.
						Select Case CType(chart.SliceBorder.Line.Group(groupIndex).FillType, ZENDEZO.Enums._FillType)
							Case ZENDEZO.Enums._FillType.Base : slice.BorderLine = CType(chart.SliceBorder.Line.Group(0).Clone, LegendStructures.LineStructure)
							Case Else : slice.BorderLine = CType(chart.SliceBorder.Line.Group(groupIndex).Clone, LegendStructures.LineStructure)
						End Select
						slice.Text = chart.SliceText(groupIndex)
						If passType = 1 Then AddLegendSection(column, legend.GroupLabels(groupIndex).NewColumn, legend)
						If .CustomTitle = 1 Then titleLine = CType(.Title.Clone, LegendStructures.TextLineStructure)
						' A group with its own font keeps its own text colour, because the GoTo
						' jumps past the colour-source choice, which applies only to text cloned
						' from group 0's style.
						If .CustomFont = 0 Then textLine = CType(legend.GroupLabels(0).TxT.Clone, LegendStructures.TextLineStructure) Else textLine = CType(.TxT.Clone, LegendStructures.TextLineStructure) : GoTo hj
						' Source 0 keeps group 0's text colour, 1 takes the slice fill colour and
						' transparency, and 2 takes the border line's colour and transparency.
						Select Case legend.GLabColorSource
							Case 0 : textLine.Color = legend.GroupLabels(0).TxT.Color
							Case 1 : textLine.Color = AxisScaling.GetFillArgb(slice.Fill) : textLine.Transparency = slice.FillTransparency
							Case 2 : textLine.Color = AxisScaling.GetFillArgb(slice.BorderLine.Fill) : textLine.Transparency = slice.BorderLine.Transparency
						End Select
hj:                     : If .CustomLayout = 0 Then
							AxisScaling.CopyTextLineStyle(legend.GroupLabels(0).TxT, textLine)
						Else
							AxisScaling.CopyTextLineStyle(.TxT, textLine)
						End If
						textLine.VertAlign(textLine.LayType) = 0
						If .CustomLabel = 0 Then textLine.Text = slice.Text Else textLine.Text = legend.GroupLabels(groupIndex).TxT.Text
						' EntryId goes up once for every shown group in every pass, and it is the
						' slot index that passes 2 and 3 write and read.
						legend.EntryId += 1
						Select Case passType
							Case 1
								legend.NumEntries += 1
								If .CustomTitle = 1 Then Call ChartRenderer2.MeasureTextLine(titleLine, .TitleWidth, .TitleHeight, gr) Else .TitleWidth = 0 : .TitleHeight = 0
								titleHeight = .TitleHeight : titleWidth = .TitleWidth
								Call ChartRenderer2.MeasureTextLine(textLine, .TWidth, .THeight, gr)
								If .THeight > legend.MaxTHeight Then legend.MaxTHeight = .THeight
								textWidth = .TWidth : textHeight = .THeight
								Dim baseScale, groupScale, radius0, radius1, radius2 As Single
								' The symbol radius scales with the text height; textHeight 17
								' with base SymbolSize 100 and no custom size gives 17 / 3.4 × 1 ×
								' 1 = 5.
								baseScale = legend.GroupLabels(0).SymbolSize * 0.01 : If Not .CustomSize = 0 Then groupScale = .SymbolSize * 0.01 Else groupScale = 1
								Select Case legend.GLabSymDisplayType
									Case 0 : radius0 = (textHeight / 3.4) * baseScale * groupScale : slice.Shape.Value = 0 : slice.BorderWidth = 0 : slice.Radius = radius0 : slice.PcntSize = 100
									Case 1 : radius1 = (textHeight / 3.4) * baseScale * groupScale : slice.Shape.Value = 1 : slice.BorderWidth = 0 : slice.Radius = radius1 : slice.PcntSize = 100
									Case 2 : radius2 = (textHeight / 3.4) * baseScale * groupScale : slice.Shape.Value = 2 : slice.BorderWidth = 0 : slice.Radius = radius2 : slice.PcntSize = 100
									Case 3 : slice.Radius = (textHeight / 3.4) * baseScale * groupScale : slice.Shape.Value = 3 : slice.BorderWidth = 0 : slice.PcntSize = 100
								End Select
								' Passes 2 and 3 reuse this cached radius instead of measuring
								' again.
								.SymRadius = slice.Radius
							Case 2
								textWidth = .TWidth : textHeight = .THeight : titleHeight = .TitleHeight : titleWidth = .TitleWidth : slice.Radius = .SymRadius : slice.PcntSize = 100 : slice.BorderWidth = 0
							Case 3
								textWidth = .TWidth : textHeight = .THeight : titleHeight = .TitleHeight : titleWidth = .TitleWidth : slice.Radius = .SymRadius : slice.PcntSize = 100
								Select Case legend.GLabSymDisplayType
									Case 0 : slice.Shape.Value = 0 : slice.BorderWidth = 0
									Case 1 : slice.Shape.Value = 1 : slice.BorderWidth = 0
									Case 2 : slice.Shape.Value = 2 : slice.BorderWidth = 0
									Case 3 : slice.Shape.Value = 3 : slice.BorderWidth = 0
								End Select
						End Select
						Select Case legend.VertSpacingType
							' With spacing type 0, pass 1 uses each entry's own height (the text
							' plus 2.8 radii, so radius 5 adds 14) only to find the maximum, and
							' passes 2 and 3 give every entry MaxBoxHeight; type 1 keeps the
							' height of each entry.
							Case 0 : Select Case passType : Case 1 : boxHeight = SpecialFunctions.Add(textHeight, slice.Radius * 2.8) : Case 2, 3 : boxHeight = legend.MaxBoxHeight : End Select
							Case 1 : boxHeight = SpecialFunctions.Add(textHeight, slice.Radius * 2.8)
						End Select
						' The entry array grows with ReDim Preserve to ten slots past the current
						' id, so data written by earlier passes is kept.
						If IsNothing(legend.Entry) Then ReDim legend.Entry(0)
						Dim lastEntry As Integer = UBound(legend.Entry)
						If lastEntry < legend.EntryId Then ReDim Preserve legend.Entry(legend.EntryId + 10)
						Select Case passType
							Case 1 : If legend.GroupLabels(groupIndex).ShowVertSpace Then legend.Entry(legend.EntryId).VerticalSpace = legend.GroupLabels(groupIndex).VerticalSpace
							Case 2
								' Height first holds the entry's starting VertPosition; the end of
								' pass 2 turns it into the entry's height by subtracting it from
								' the advanced position.
								With legend.Entry(legend.EntryId) : .Height = legend.VertPosition : .TitleHeight = titleHeight : .TitleWidth = titleWidth : .WidthText = textWidth : Select Case slice.Shape.Value
										Case -999 : .WidthSymbol = PieChartDrawing.MeasureSliceLabel(slice, gr)
										' The symbol width uses the same 2.8 × radius as the box
										' height, plus the border width.
										Case Else : .WidthSymbol = CType((slice.Radius * 2.8) + slice.BorderWidth, Single)
									End Select
									If legend.GroupLabels(groupIndex).ShowVertSpace Then .VerticalSpace = legend.GroupLabels(groupIndex).VerticalSpace
								End With
							Case 3
								' Orientation 1 sizes the entry by the MaxHeight stored on it,
								' while Orientation 0 uses boxHeight.
								Dim entryHeight As Single : If legend.Orientation = 1 Then entryHeight = legend.Entry(legend.EntryId).MaxHeight Else entryHeight = boxHeight
								' The entry top is the legend top, plus MarginInside(2), plus the
								' legend title height, plus the spacing before, plus the entry's
								' stored vertical offset.
								Dim entryTop As Integer = CType(legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert, Integer)
								Dim textLeft, titleLeft, titleBoxWidth As Single
								' A custom title is drawn from the symbol column across the width
								' of the entry, and in Orientation 0 it pushes the label down by
								' the title height.
								If legend.GroupLabels(groupIndex).CustomTitle = 1 Then titleBoxWidth = legend.Entry(legend.EntryId).WidthEntry : titleLeft = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol : PlotFormFactory.DrawTextLine(titleLine, titleBoxWidth, titleHeight, titleLeft, entryTop, 1, gr) : If legend.Orientation = 0 Then entryTop += titleHeight
								' In Orientation 1 every entry drops by MaxTitleHeight, even one
								' with no title of its own.
								If legend.Orientation = 1 Then entryTop += legend.Entry(legend.EntryId).MaxTitleHeight
								textLeft = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortText
								Dim textTop As Integer = CInt(entryTop + textHeight * 0.05)
								Dim symbolX, symbolY, gap As Single
								symbolX = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol + legend.Entry(legend.EntryId).SymbolSpace / 2
								symbolY = entryTop + (entryHeight / 2.1)
								' Shorter text is centred in the entry: entryHeight 30 and
								' textHeight 17 give a gap of 13, which moves the text down by
								' about half of that.
								If textHeight < entryHeight Then gap = Math.Abs(entryHeight - textHeight) : textTop += gap * 0.5
								' Text shorter than the tallest label moves right by 15% of the
								' height difference.
								If textHeight < legend.MaxTHeight Then gap = Math.Abs(legend.MaxTHeight - textHeight) : textLeft += gap * 0.15
								PlotFormFactory.DrawTextLine(textLine, textWidth, boxHeight, textLeft, textTop, 1, gr)
								' The symbol sits at the middle of its reserved column and just
								' below the vertical middle of the entry, because the height is
								' divided by 2.1.
								PieChartDrawing.DrawSliceShape(slice, symbolX, symbolY, -45, 90, gr)
						End Select
						Select Case legend.VertSpacingType
							' VertPosition advances by the same height chosen for the box above,
							' so entry positions agree between passes.
							Case 0 : Select Case passType : Case 1 : legend.VertPosition += boxHeight : Case 2, 3 : legend.VertPosition += legend.MaxBoxHeight : End Select
							Case 1 : legend.VertPosition += boxHeight
						End Select
						legend.VertPosition = legend.VertPosition + legend.SpacingBefore + legend.SpacingAfter
						' The extra vertical space of a group is added only in Orientation 0.
						If legend.Orientation = 0 Then If legend.GroupLabels(groupIndex).ShowVertSpace Then legend.VertPosition += legend.GroupLabels(groupIndex).VerticalSpace
						Select Case passType
							Case 3
							' Passes 1 and 2 raise MaxBoxHeight, and pass 3 leaves it unchanged.
							Case 1 : If boxHeight > legend.MaxBoxHeight Then legend.MaxBoxHeight = boxHeight
							Case 2
								If boxHeight > legend.MaxBoxHeight Then legend.MaxBoxHeight = boxHeight
								legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height
						End Select
					End If : End With
		Next orderIndex
	End Sub
End Module
End Namespace
