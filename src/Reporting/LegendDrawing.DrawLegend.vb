' Lays out and draws a chart legend in three passes over the same entries; in DrawLegendLabels,
' pass 1 measures text, titles and line widths and counts entries, pass 2 records each entry's
' sizes and vertical extent in the Entry array, and pass 3 draws titles, line samples and labels.
' DrawLegend walks the legend's EntryOrder list and sends each item to the routine for its kind,
' forwarding the pass number unchanged. The routines share the legend's running EntryId,
' VertPosition and MaxBoxHeight, so the passes must run in order and visit the same entries each
' time. For combination charts DrawLegend substitutes a single plot type, calls itself with the
' module flag set, then restores the chart's form type and section count.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendDrawing
	' True while DrawLegend lays out only the main section for a combination chart.
	Private drawingNestedLegendSection As Boolean

	''' <summary>
	''' Each EntryOrder value picks a kind of legend content: 0 the plot-type entries chosen by
	''' Formtype, 1 the box plot reference labels, 2 the extra-line labels and 3 the symbol labels;
	''' other values are skipped. The loop runs from 0 through NumEntryOrder inclusive, so
	''' EntryOrder needs NumEntryOrder plus one slots.
	''' </summary>
	Public Sub DrawLegend(ByVal pass As Integer, ByRef plot As BoxPlotStructure, ByRef gr As System.Drawing.Graphics)
		'	This subroutine controls the layout of the legend

		Dim entryIndex As Integer
		Dim side1 As Integer
		Dim side2 As Integer
		Dim savedSections1 As Integer
		Dim savedSections2 As Integer

		' Entry ids restart at zero on every pass, except inside a combination section, which
		' continues the numbering. DrawLegendLabels increments before use, so the
		' first entry is 1, and passes 2 and 3 can read the Entry slot filled earlier only if
		' every pass visits the same entries in the same order.
		If Not drawingNestedLegendSection Then
			plot.Legend.EntryId = 0
		End If

		For entryIndex = 0 To plot.Legend.NumEntryOrder
			' In the nested call only the plot-type item is wanted; the other kinds are left to
			' the outer loop, so they are not laid out twice.
			If drawingNestedLegendSection AndAlso plot.Legend.EntryOrder(entryIndex) <> 0 Then Continue For
			Select Case plot.Legend.EntryOrder(entryIndex)
				Case 0
					'Legend is laid out with box plots
					Select Case plot.Formtype
						Case _FormType.BoxPlotFrm1
							' With no sections both fill arguments come from Side(0); otherwise
							' the second fill comes from Side(1).
							If plot.Box.NumSections = 0 Then
								side1 = 0
							Else
								side1 = 1
							End If

							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp1s, plot.Box.Side(0).BoxFill, plot.Box.Side(side1).BoxFill, plot.BD.Grp1Name, plot.Legend, gr)
						Case _FormType.BoxPlotFrm2
							If plot.Box.NumSections = 0 Then
								side2 = 0
							Else
								side2 = 1
							End If

							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp2s, plot.Box.Side(0).BoxFill, plot.Box.Side(side2).BoxFill, plot.BD.Grp2Name, plot.Legend, gr)

							'Legend is laid out with density plots
						Case _FormType.DensityPlotFrm1
							' Density, histogram and percentile entries pass the same fill twice,
							' so both fill arguments match.
							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp1s, plot.Density.Fill, plot.Density.Fill, plot.BD.Grp1Name, plot.Legend, gr)

						Case _FormType.DensityPlotFrm2
							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp2s, plot.Density.Fill, plot.Density.Fill, plot.BD.Grp2Name, plot.Legend, gr)

							'Legend is laid out with dot plots
						Case _FormType.DotPlotFrm1
							Call LayoutLegendEntries(pass, plot.BD.NumGrp1s, plot.DotPlot, plot.BD.Grp1Name, plot.Legend, gr)

						Case _FormType.DotPlotFrm2
							Call LayoutLegendEntries(pass, plot.BD.NumGrp2s, plot.DotPlot, plot.BD.Grp2Name, plot.Legend, gr)

							'Legend is laid out with error bar means
						Case _FormType.ErrorBarFrm1
							Call DrawLegendSymbols(pass, plot.Formtype, plot.BD.NumGrp1s, plot.ErrBar, plot.BD.Grp1Name, plot.Legend, gr)

						Case _FormType.ErrorBarFrm2
							Call DrawLegendSymbols(pass, plot.Formtype, plot.BD.NumGrp2s, plot.ErrBar, plot.BD.Grp2Name, plot.Legend, gr)

							'Legend is laid out with histograms
						Case _FormType.HistogramFrm1
							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp1s, plot.HP.Histo.FillG, plot.HP.Histo.FillG, plot.BD.Grp1Name, plot.Legend, gr)
						Case _FormType.HistogramFrm2
							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp2s, plot.HP.Histo.FillG, plot.HP.Histo.FillG, plot.BD.Grp2Name, plot.Legend, gr)

							' Legend is laid out with percentile plots
						Case _FormType.PercentileFrm1
							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp1s, plot.PTile.Seg(1).FillGroups, plot.PTile.Seg(1).FillGroups, plot.BD.Grp1Name, plot.Legend, gr)
							' Percentile legends make a second call after the entries, which
							' receives the whole plot rather than single fields.
							Call DrawPercentileLegendLines(pass, plot, gr) 'add lines under the percentile values
						Case _FormType.PercentileFrm2
							Call DrawLegendEntries(pass, plot.Formtype, plot.Box.NumSections, plot.BD.NumGrp2s, plot.PTile.Seg(1).FillGroups, plot.PTile.Seg(1).FillGroups, plot.BD.Grp2Name, plot.Legend, gr)
							Call DrawPercentileLegendLines(pass, plot, gr) 'add lines under the percentile values

						Case _FormType.ComboFrm1
							'Legend is laid out with the first form present.
							savedSections1 = plot.Box.NumSections

							' The first shown component wins, checked as percentile, box, density,
							' dot, error bar, then histogram; for example a chart showing both
							' density and dot plots takes the density legend. Percentile charts
							' and charts with nothing shown use the box plot layout with zero
							' sections, which makes both fills come from Side(0).
							If plot.PTile.ShowPercentilePlot = 1 Then
								plot.Formtype = _FormType.BoxPlotFrm1
								plot.Box.NumSections = 0
							ElseIf plot.Box.ShowBoxPlot = 1 Then
								plot.Formtype = _FormType.BoxPlotFrm1
							ElseIf plot.Density.ShowDensity = 1 Then
								plot.Formtype = _FormType.DensityPlotFrm1
							ElseIf plot.Box.ShowDotPlot = 1 Then
								plot.Formtype = _FormType.DotPlotFrm1
							ElseIf plot.ErrBar.ShowErrorBar = 1 Then
								plot.Formtype = _FormType.ErrorBarFrm1
							ElseIf plot.HP.Active = 1 Then
								plot.Formtype = _FormType.HistogramFrm1
							Else
								plot.Formtype = _FormType.BoxPlotFrm1
								plot.Box.NumSections = 0
							End If

							' The flag stops the nested call from resetting EntryId and from
							' repeating non-plot items; Finally clears it even if drawing throws,
							' so later calls start unnested.
							drawingNestedLegendSection = True
							Try
								Call DrawLegend(pass, plot, gr)
							Finally
								drawingNestedLegendSection = False
							End Try

							' Restoring the combination form makes the next pass dispatch here
							' again and take the same branch, keeping entry order identical across
							' passes.
							plot.Formtype = _FormType.ComboFrm1
							plot.Box.NumSections = savedSections1
						Case _FormType.ComboFrm2
							'Legend is laid out with the second form present.
							savedSections2 = plot.Box.NumSections

							If plot.PTile.ShowPercentilePlot = 1 Then
								plot.Formtype = _FormType.BoxPlotFrm2
								plot.Box.NumSections = 0
							ElseIf plot.Box.ShowBoxPlot = 1 Then
								plot.Formtype = _FormType.BoxPlotFrm2
							ElseIf plot.Density.ShowDensity = 1 Then
								plot.Formtype = _FormType.DensityPlotFrm2
							ElseIf plot.Box.ShowDotPlot = 1 Then
								plot.Formtype = _FormType.DotPlotFrm2
							ElseIf plot.ErrBar.ShowErrorBar = 1 Then
								plot.Formtype = _FormType.ErrorBarFrm2
							ElseIf plot.HP.Active = 1 Then
								plot.Formtype = _FormType.HistogramFrm2
							Else
								plot.Formtype = _FormType.BoxPlotFrm2
								plot.Box.NumSections = 0
							End If

							drawingNestedLegendSection = True
							Try
								Call DrawLegend(pass, plot, gr)
							Finally
								drawingNestedLegendSection = False
							End Try

							plot.Formtype = _FormType.ComboFrm2
							plot.Box.NumSections = savedSections2
					End Select
					' Inside the nested call the loop ends after the first plot-type item, so a
					' list holding several 0 items still yields one nested section.
					If drawingNestedLegendSection Then Exit For
				Case 1
					Call DrawBoxPlotLegend(pass, plot, gr) 'Legend is laid out with the reference labels
				Case 2
					' Label numbers above NumLines address ExtraLines, so both line lists are
					' passed together.
					Call DrawLegendLabels(pass, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, gr) 'lay out legend for extra lines
				Case 3
					Call DrawLegendEntries(pass, plot, gr) 'Legend is laid out with the symbol labels
			End Select
		Next entryIndex
	End Sub

	''' <summary>
	''' Slot 0 of ValueLabels2 is a template holding the default font, layout, length and width;
	''' real labels run from 1 to NumVLab. Every pass must see the same legend settings so the same
	''' labels are active and receive the same EntryId.
	''' </summary>
	Public Sub DrawLegendLabels(ByVal pass As Integer, ByRef numLines As Integer, ByRef legend As LegendType, ByRef extraLines As ExtraLineStructure(), ByRef activeLines As ActiveLineStructure(), ByRef gr As System.Drawing.Graphics)
		Const FirstLabel As Integer = 1 'enter the heading line number
		Dim textLine As TextLineStructure
		Dim textHeight As Single
		Dim titleLine As TextLineStructure
		Dim titleHeight, titleWidth, textWidth As Single
		Dim entryHeight, spacingFactor As Single
		Dim isActive As Integer
		Dim lineGroup As LineGroupsStructure
		Dim labelIndex, columnEntries As Integer
		Dim layoutType As Integer

		Dim lastEntry As Integer
		Dim symbolWidth As Single
		Dim titleEntryWidth As Single
		Dim titleLeft As Single
		Dim textLeft As Single
		Dim lineLength As Integer
		Dim rowHeight As Single
		Dim rowTop As Integer
		Dim lineX1, lineX2, lineY1, lineY2 As Integer
		Dim textTop As Integer

		textLine.AllocateArrays()
		titleLine.AllocateArrays()

		columnEntries = 0

		For labelIndex = FirstLabel To legend.NumVLab
			columnEntries = 0 'initialize number of entries in column

			isActive = 0
			' Labels up to numLines map to activeLines at the same index; later ones map to
			' extraLines shifted down, so with numLines 3 label 5 reads extraLines(2).
			If labelIndex <= numLines Then
				' A plotted line counts only when all four end coordinates are numeric and its
				' Active flag is set; multiplying keeps the result 0 if either test fails.
				If IsNumeric(activeLines(labelIndex).X12) And IsNumeric(activeLines(labelIndex).X22) And IsNumeric(activeLines(labelIndex).Y12) And IsNumeric(activeLines(labelIndex).Y22) Then
					isActive = 1
				End If

				isActive = activeLines(labelIndex).Active * isActive
			Else
				isActive = extraLines(labelIndex - numLines).Active
			End If

			' Hidden or inactive labels get no EntryId and do not move VertPosition, so they leave
			' no gap.
			If legend.ValueLabels2(labelIndex).Show <> 0 And isActive <> 0 Then
				If pass = 1 Then
					' Sections are opened only in the measuring pass, passing the label's
					' NewColumn setting.
					Call LegendLayout.AddLegendSection(columnEntries, legend.ValueLabels2(labelIndex).NewColumn, legend)
				End If

				If legend.ValueLabels2(labelIndex).CustomTitle = 1 Then
					titleLine = CType(legend.ValueLabels2(labelIndex).Title.Clone(), TextLineStructure)
				End If


				If labelIndex <= numLines Then
					lineGroup = CType(activeLines(labelIndex).Line.Clone(), LineGroupsStructure)
				Else
					lineGroup = CType(extraLines(labelIndex - numLines).Line.Clone(), LineGroupsStructure)
				End If

				' Without a custom font the template text is cloned; colour source 1 then replaces
				' its colour and transparency with those of the line's first group, so the label
				' matches its line.
				If legend.ValueLabels2(labelIndex).CustomFont = 0 Then
					textLine = CType(legend.ValueLabels2(0).TxT.Clone(), TextLineStructure)
					Select Case legend.VLabColorSource
						Case 0
							textLine.Color = legend.ValueLabels2(0).TxT.Color
						Case 1
							textLine.Color = AxisScaling.GetFillArgb(lineGroup.Group(0).Fill)
							textLine.Transparency = lineGroup.Group(0).Transparency
					End Select
				Else
					textLine = CType(legend.ValueLabels2(labelIndex).TxT.Clone(), TextLineStructure)
				End If

				If legend.ValueLabels2(labelIndex).CustomLayout = 0 Then
					' The style copy runs after the font choice, so a label can keep its own font
					' yet take the template layout, or the reverse.
					Call AxisScaling.CopyTextLineStyle(legend.ValueLabels2(0).TxT, textLine)
				Else
					Call AxisScaling.CopyTextLineStyle(legend.ValueLabels2(labelIndex).TxT, textLine)
				End If

				layoutType = textLine.LayType
				textLine.VertAlign(layoutType) = 0 'vertically align the text and symbol at the top of the row
				' Only the text itself always comes from the label; top alignment keeps text and
				' line sample starting at the same row top.
				textLine.Text = legend.ValueLabels2(labelIndex).TxT.Text
				' EntryId advances before use, so the first shown label in a fresh pass gets slot
				' 1 of Entry.
				legend.EntryId = legend.EntryId + 1

				Select Case pass
					Case 1
						legend.NumEntries = legend.NumEntries + 1

						'obtain the title width and height
						If legend.ValueLabels2(labelIndex).CustomTitle = 1 Then
							' Measured sizes are stored on the label so passes 2 and 3 reuse them
							' without measuring again; a label without a custom title gets zero
							' title size, so later offsets ignore it.
							Call ChartRenderer2.MeasureTextLine(titleLine, legend.ValueLabels2(labelIndex).TitleWidth, legend.ValueLabels2(labelIndex).TitleHeight, gr) 'Input the title height and width
						Else
							legend.ValueLabels2(labelIndex).TitleWidth = 0
							legend.ValueLabels2(labelIndex).TitleHeight = 0
						End If

						titleHeight = legend.ValueLabels2(labelIndex).TitleHeight
						titleWidth = legend.ValueLabels2(labelIndex).TitleWidth

						'obtain the text sizes
						Call ChartRenderer2.MeasureTextLine(textLine, legend.ValueLabels2(labelIndex).TWidth, legend.ValueLabels2(labelIndex).THeight, gr)
						' MaxTHeight only grows here; pass 3 uses it to nudge shorter labels.
						If legend.ValueLabels2(labelIndex).THeight > legend.MaxTHeight Then
							legend.MaxTHeight = legend.ValueLabels2(labelIndex).THeight
						End If

						textWidth = legend.ValueLabels2(labelIndex).TWidth
						textHeight = legend.ValueLabels2(labelIndex).THeight
						If legend.ValueLabels2(labelIndex).CustomLength = 0 Then
							legend.ValueLabels2(labelIndex).LineLength = legend.ValueLabels2(0).Length
						Else
							legend.ValueLabels2(labelIndex).LineLength = legend.ValueLabels2(labelIndex).Length
						End If

						' Line width is chosen in order: the line's own style width, then the
						' template width when VLabWidthSource is 1, then the label's own width
						' when CustomWidth is 1, so the last that applies wins.
						legend.ValueLabels2(labelIndex).LineWidth = lineGroup.Group(0).Style.Width 'get the width of a line
						If legend.VLabWidthSource = 1 Then 'the width of the first line will be used for all lines
							legend.ValueLabels2(labelIndex).LineWidth = legend.ValueLabels2(0).Width
						End If
						If legend.ValueLabels2(labelIndex).CustomWidth = 1 Then 'each line has a width specified by the user
							legend.ValueLabels2(labelIndex).LineWidth = legend.ValueLabels2(labelIndex).Width
						End If

						lineGroup.Grp = 0
					Case 2
						textWidth = legend.ValueLabels2(labelIndex).TWidth
						textHeight = legend.ValueLabels2(labelIndex).THeight
						titleHeight = legend.ValueLabels2(labelIndex).TitleHeight
						titleWidth = legend.ValueLabels2(labelIndex).TitleWidth
						lineGroup.Group(0).Style.Width = CInt(legend.ValueLabels2(labelIndex).LineWidth)
					Case 3
						textWidth = legend.ValueLabels2(labelIndex).TWidth
						textHeight = legend.ValueLabels2(labelIndex).THeight
						titleHeight = legend.ValueLabels2(labelIndex).TitleHeight
						titleWidth = legend.ValueLabels2(labelIndex).TitleWidth

						lineGroup.Grp = 0
				End Select

				'determine amount spaced needed for each entry
				spacingFactor = 1.2
				' With spacing type 0, pass 1 gives the text height and 1.2 times the line width
				' to SpecialFunctions.Add, while passes 2 and 3 use the largest pass-1 height,
				' giving every row the same height; type 1 keeps each row's own height in every
				' pass.
				Select Case legend.VertSpacingType 'Vertical Spacing Type: 0 = Set by lines and boxes; 1 = Set by lines only
					Case 0
						Select Case pass
							Case 1
								entryHeight = SpecialFunctions.Add(textHeight, legend.ValueLabels2(labelIndex).LineWidth * spacingFactor)
							Case 2, 3
								entryHeight = legend.MaxBoxHeight
						End Select
					Case 1
						entryHeight = SpecialFunctions.Add(textHeight, legend.ValueLabels2(labelIndex).LineWidth * spacingFactor)
				End Select

				'assign values to the legend entry structure
				If legend.Entry Is Nothing Then
					' ReDim with 10 makes 11 slots, indices 0 to 10.
					ReDim legend.Entry(10)
				End If

				lastEntry = legend.Entry.Count() - 1
				If lastEntry < 0 Then
					lastEntry = 0
				End If
				' The array grows with ten spare slots once EntryId passes the last index: with 11
				' slots and EntryId 11 it becomes 22 slots, 0 to 21, keeping existing values.
				If lastEntry < legend.EntryId Then
					ReDim Preserve legend.Entry(legend.EntryId + 10)
				End If

				Select Case pass
					Case 1
						If legend.ValueLabels2(labelIndex).ShowVertSpace <> 0 Then
							legend.Entry(legend.EntryId).VerticalSpace = legend.ValueLabels2(labelIndex).VerticalSpace
						End If
					Case 2
						symbolWidth = legend.ValueLabels2(labelIndex).LineLength
						' Height briefly holds the starting VertPosition; after the advance below
						' it becomes the entry's vertical extent.
						legend.Entry(legend.EntryId).Height = legend.VertPosition
						legend.Entry(legend.EntryId).TitleHeight = titleHeight
						legend.Entry(legend.EntryId).TitleWidth = titleWidth
						legend.Entry(legend.EntryId).WidthText = textWidth
						legend.Entry(legend.EntryId).WidthSymbol = symbolWidth
						If legend.ValueLabels2(labelIndex).ShowVertSpace <> 0 Then
							legend.Entry(legend.EntryId).VerticalSpace = legend.ValueLabels2(labelIndex).VerticalSpace
						End If
					Case 3
						lineLength = CInt(legend.ValueLabels2(labelIndex).LineLength)
						lineGroup.Group(0).Style.Width = CInt(legend.ValueLabels2(labelIndex).LineWidth)

						If legend.Orientation = 1 Then
							' Orientation 1 uses the row's MaxHeight from Entry, so entries side
							' by side share a row height; other orientations use this entry's own
							' height.
							rowHeight = legend.Entry(legend.EntryId).MaxHeight
						Else
							rowHeight = entryHeight
						End If

						' The row top adds the legend top, inner top margin, legend title height,
						' spacing before and the entry's Vert offset.
						rowTop = CInt(legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert)

						'Draw the title
						If legend.ValueLabels2(labelIndex).CustomTitle = 1 Then
							titleEntryWidth = legend.Entry(legend.EntryId).WidthEntry
							titleLeft = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol
							Call PlotFormFactory.DrawTextLine(titleLine, titleEntryWidth, titleHeight, CInt(titleLeft), rowTop, 1, gr)

							' With orientation 0 the line and text move below this title; with
							' orientation 1 they move down by the row's largest title height
							' instead, so entries in the row line up even when some have no title.
							If legend.Orientation = 0 Then
								rowTop = CInt(rowTop + titleHeight)
							End If
						End If

						If legend.Orientation = 1 Then
							rowTop = CInt(rowTop + legend.Entry(legend.EntryId).MaxTitleHeight)
						End If

						' The line sample is horizontal at the row's vertical middle and centred
						' in SymbolSpace: with SymbolSpace 40 and length 30 it starts 5 units in
						' and ends 30 units later.
						lineY1 = CInt(rowTop + rowHeight / 2)
						lineY2 = lineY1

						lineX1 = CInt(legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortSymbol)
						lineX1 = CInt(lineX1 + (legend.Entry(legend.EntryId).SymbolSpace - lineLength) / 2)
						lineX2 = lineX1 + lineLength
						Call AxisHelper.DrawGroupedSegment(0, lineX1, lineY1, lineX2, lineY2, lineGroup, gr)


						textLeft = legend.Left + legend.MarginInside(0) + legend.Entry(legend.EntryId).HortText

						'Center text vertically in the text space
						If textHeight < legend.MaxTHeight Then
							Dim heightGap As Single
							heightGap = Math.Abs(legend.MaxTHeight - textHeight)
							textLeft = textLeft + heightGap * 0.15
						End If

						' Vertical centring uses the absolute gap: row height 20 and text height
						' 14 put the text 3 units below the row top.
						textTop = CInt(rowTop + Math.Abs(rowHeight - textHeight) / 2)

						Call PlotFormFactory.DrawTextLine(textLine, textWidth, entryHeight, CInt(textLeft), textTop, 1, gr)
				End Select

				Select Case legend.VertSpacingType
					Case 0 'spacing based on lines and symbols
						Select Case pass
							Case 1
								' VertPosition holds whole numbers, so each advance is rounded by
								' CInt, which rounds halves to even.
								legend.VertPosition = CInt(legend.VertPosition + entryHeight)
							Case 2, 3
								legend.VertPosition = CInt(legend.VertPosition + legend.MaxBoxHeight)
						End Select
					Case 1 'spacing based on lines only
						legend.VertPosition = CInt(legend.VertPosition + entryHeight)
				End Select

				' Spacing before and after is added for every shown entry, and per-label vertical
				' space only in orientation 0.
				legend.VertPosition = legend.VertPosition + (legend.SpacingBefore + legend.SpacingAfter)

				If legend.Orientation = 0 AndAlso legend.ValueLabels2(labelIndex).ShowVertSpace <> 0 Then
					legend.VertPosition = legend.VertPosition + legend.ValueLabels2(labelIndex).VerticalSpace 'set the next vertical position
				End If

				' MaxBoxHeight is raised in passes 1 and 2 only, after this entry's advance, so it
				' affects later entries and later passes rather than this one.
				Select Case pass
					Case 3
					Case 1
						If entryHeight > legend.MaxBoxHeight Then
							legend.MaxBoxHeight = entryHeight
						End If
					Case 2
						' For example, a start of 40, entry height 20 and spacing 4 give
						' VertPosition 64 and Height 24.
						legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height

						If entryHeight > legend.MaxBoxHeight Then
							legend.MaxBoxHeight = entryHeight
						End If
				End Select
			End If
		Next labelIndex
	End Sub

End Module
End Namespace
