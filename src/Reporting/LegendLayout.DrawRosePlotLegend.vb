' Lays out and draws rose plot legend entries in three passes chosen by pass. Pass 1 measures each
' shown group's title, label and symbol radius and stores them in legend.GroupLabels. Pass 2
' records each entry's extents in legend.Entry. Pass 3 draws the title, text and symbol at
' positions built from those stored values. Groups are visited in legend.GroupOrder, and
' legend.EntryId and legend.VertPosition advance once per shown entry, so entry indexes only match
' across passes if each pass starts from the same values. GroupLabels(0) serves as the default
' template for font, layout and symbol size.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendLayout
	
	Public Sub DrawRosePlotLegend(ByRef plot As RosePlotType, ByVal pass As Integer, ByVal numGroups As Integer, ByVal symbolGroups As SymbolGroupsStructure, ByRef legend As LegendType, ByRef gfx As System.Drawing.Graphics)
		
		Dim VRet As Integer
		Dim Symbol As New SymbolStructure
		Dim TextDef As New TextLineStructure
		Dim TitleDef As New TextLineStructure
		Dim titlewidth As Single
		Dim titleheight As Single
		Dim twidth As Single
		Dim theight As Single
		Dim SymSizeAdj As Single
		Dim SymFontSizeAdj As Single
		Dim SymWidthToHeight As Single
		Dim SymHeightToWidth As Single
		Dim maxboxheight As Single
		Dim hhh As Single
		Dim [STop] As Integer
		Dim STopText As Integer
		Dim STopSymbol As Single
		Dim sLeft As Single
		Dim sLefta As Single
		Dim sLeftt As Single
		Dim i1 As Integer
		Dim GroupNum As Integer
		Dim K As Integer

		TextDef.AllocateArrays()
		TitleDef.AllocateArrays()
		i1 = 0
		For K = 1 To legend.NumGLab
			GroupNum = legend.GroupOrder(K)
			i1 = 0
			' Hidden labels, a legend with groups switched off, and group numbers above numGroups
			' are all skipped without advancing EntryId or VertPosition.
			If legend.GroupLabels(GroupNum).Show <> 0 And legend.ShowGroups = 1 Then
				If GroupNum <= numGroups Then
					' Symbol is rebuilt fresh for every group in every pass, so radius and border
					' changes made in one pass never carry into the next; that is why passes 2 and
					' 3 repeat the shape and border adjustments.
					Symbol = AxisHelper.FormatSymbol(GroupNum, symbolGroups)
					If pass = 1 Then
						' Sections are only added in pass 1, so column breaks are settled once,
						' before any extents are computed.
						AddLegendSection(i1, legend.GroupLabels(GroupNum).NewColumn, legend)
					End If
					If legend.GroupLabels(GroupNum).CustomTitle = 1 Then
						TitleDef = CType(legend.GroupLabels(GroupNum).Title.Clone, TextLineStructure)
					End If
					' Without a custom font the text starts as a copy of the group 0 template, and
					' GLabColorSource picks its color: 0 the template color, 1 the symbol fill, 2
					' the symbol border, 3 the plot's interior fill, 4 the interior border; any
					' other value keeps the cloned color.
					If legend.GroupLabels(GroupNum).CustomFont = 0 Then
						TextDef = CType(legend.GroupLabels(0).TxT.Clone, TextLineStructure)
						Select Case legend.GLabColorSource
							Case 0
								TextDef.Color = legend.GroupLabels(0).TxT.Color
							Case 1
								TextDef.Color = AxisScaling.GetFillArgb(Symbol.Fill)
								TextDef.Transparency = Symbol.FillTransparency
							Case 2
								TextDef.Color = Symbol.BorderColor.ToArgb()
								TextDef.Transparency = Symbol.BorderColorTransparency
							Case 3
								If plot.InteriorObjectsFills.FormatSource = _ObjectFormatSource.SingleBase Then
									TextDef.Color = AxisScaling.GetFillArgb(plot.InteriorObjectsFills.Group(0).Fill)
									TextDef.Transparency = plot.InteriorObjectsFills.Group(0).Transparency
								Else
									TextDef.Color = AxisScaling.GetFillArgb(plot.InteriorObjectsFills.Group(GroupNum).Fill)
									TextDef.Transparency = plot.InteriorObjectsFills.Group(GroupNum).Transparency
								End If
							Case 4
								Select Case plot.InteriorObjectsBorders.Line.FormatSource
									' When borders take their format from the group, the text
									' follows the interior fill color instead of a border line
									' color.
									Case _ObjectFormatSource.Group
										If plot.InteriorObjectsFills.FormatSource = _ObjectFormatSource.SingleBase Then
											TextDef.Color = AxisScaling.GetFillArgb(plot.InteriorObjectsFills.Group(0).Fill)
											TextDef.Transparency = plot.InteriorObjectsFills.Group(0).Transparency
										Else
											TextDef.Color = AxisScaling.GetFillArgb(plot.InteriorObjectsFills.Group(GroupNum).Fill)
											TextDef.Transparency = plot.InteriorObjectsFills.Group(GroupNum).Transparency
										End If
									Case _ObjectFormatSource.SingleBase
										TextDef.Color = AxisScaling.GetFillArgb(plot.InteriorObjectsBorders.Line.Group(0).Fill)
										TextDef.Transparency = plot.InteriorObjectsBorders.Line.Group(0).Transparency
									Case _ObjectFormatSource.Multiple
										TextDef.Color = AxisScaling.GetFillArgb(plot.InteriorObjectsBorders.Line.Group(GroupNum).Fill)
										TextDef.Transparency = plot.InteriorObjectsBorders.Line.Group(GroupNum).Transparency
								End Select
						End Select
					Else
						TextDef = CType(legend.GroupLabels(GroupNum).TxT.Clone, TextLineStructure)
					End If
					' Layout is copied after font and color are chosen, so a custom layout changes
					' only the style, not the color picked above.
					If legend.GroupLabels(GroupNum).CustomLayout = 0 Then
						AxisScaling.CopyTextLineStyle(legend.GroupLabels(0).TxT, TextDef)
					Else
						AxisScaling.CopyTextLineStyle(legend.GroupLabels(GroupNum).TxT, TextDef)
					End If
					TextDef.VertAlign(TextDef.LayType) = 0
					' By default the label shows the symbol's own text.
					If legend.GroupLabels(GroupNum).CustomLabel = 0 Then
						TextDef.Text = Symbol.Text
					Else
						TextDef.Text = legend.GroupLabels(GroupNum).TxT.Text
					End If
					legend.EntryId = legend.EntryId + 1
					Select Case pass
						Case 1 'Entry Width
							legend.NumEntries = legend.NumEntries + 1
							If legend.GroupLabels(GroupNum).CustomTitle = 1 Then
								ChartRenderer2.MeasureTextLine(TitleDef, legend.GroupLabels(GroupNum).TitleWidth, legend.GroupLabels(GroupNum).TitleHeight, gfx)
							Else
								legend.GroupLabels(GroupNum).TitleWidth = 0
								legend.GroupLabels(GroupNum).TitleHeight = 0
							End If
							titleheight = legend.GroupLabels(GroupNum).TitleHeight
							titlewidth = legend.GroupLabels(GroupNum).TitleWidth
							ChartRenderer2.MeasureTextLine(TextDef, legend.GroupLabels(GroupNum).TWidth, legend.GroupLabels(GroupNum).THeight, gfx)
							If legend.GroupLabels(GroupNum).THeight > legend.MaxTHeight Then legend.MaxTHeight = legend.GroupLabels(GroupNum).THeight
							twidth = legend.GroupLabels(GroupNum).TWidth
							theight = legend.GroupLabels(GroupNum).THeight
							' Sizes are percentages; for example SymbolSize 150 on group 0 gives
							' 1.5, and a custom SymbolSize of 80 gives 0.8.
							SymSizeAdj = CSng(legend.GroupLabels(0).SymbolSize * 0.01)
							If legend.GroupLabels(GroupNum).CustomSize = 0 Then
								SymFontSizeAdj = 1
							Else
								SymFontSizeAdj = CSng(legend.GroupLabels(GroupNum).SymbolSize * 0.01)
							End If
							Select Case legend.GLabSymDisplayType
								Case 0 'fixed
									Select Case legend.GLabUseActualSymSize
										Case 0
											' For example Radius 10, PcntSize 50, SymSizeAdj 1.5
											' and SymFontSizeAdj 0.8 give 10 * 1.5 * 0.8 * 50 *
											' 0.01 = 6; PcntSize is then set to 100 so the scaling
											' is not applied again when drawing.
											If Symbol.PcntSize > 0 Then 'calibrate by the percent size of the symbol (added 2/15/96)
												Symbol.Radius = CSng(Symbol.Radius * SymSizeAdj * SymFontSizeAdj * Symbol.PcntSize * 0.01)
											Else
												Symbol.Radius = GlobalSettings.UpdateTimeoutSeconds * SymSizeAdj * SymFontSizeAdj
											End If
											Symbol.PcntSize = 100
										Case 1
											' The radius follows the measured text height; a 17
											' high label with both adjustments at 1 gets radius 5.
											SymWidthToHeight = CSng((theight / 3.4) * SymSizeAdj * SymFontSizeAdj)
											Symbol.Radius = SymWidthToHeight
											Symbol.PcntSize = 100
											' Border width scales with the font; a 12 point font
											' multiplies it by 1.5.
											Symbol.BorderWidth = Symbol.BorderWidth * (TextDef.Font.Size / 8)
									End Select
								Case 1 'scaled to text
									SymHeightToWidth = CSng((theight / 3.4) * SymSizeAdj * SymFontSizeAdj)
									Symbol.Shape.Value = -4
									Symbol.BorderWidth = 0
									Symbol.Radius = SymHeightToWidth
									Symbol.PcntSize = 100
								Case 2 'no symbol
									Symbol.Shape.Value = -1
									Symbol.BorderWidth = 0
									Symbol.Radius = 0
									Symbol.PcntSize = 100
							End Select
							' The final radius is stored so passes 2 and 3 can reuse it without
							' measuring again.
							legend.GroupLabels(GroupNum).SymRadius = Symbol.Radius
						Case 2 'Entry Extent
							' Passes 2 and 3 read back the sizes measured in pass 1 and only
							' reapply the per-symbol overrides lost when Symbol was rebuilt.
							twidth = legend.GroupLabels(GroupNum).TWidth
							theight = legend.GroupLabels(GroupNum).THeight
							titleheight = legend.GroupLabels(GroupNum).TitleHeight
							titlewidth = legend.GroupLabels(GroupNum).TitleWidth
							Symbol.Radius = legend.GroupLabels(GroupNum).SymRadius
							Symbol.PcntSize = 100
							Select Case legend.GLabSymDisplayType
								Case 0 'fixed
									If legend.GLabUseActualSymSize = 1 Then Symbol.BorderWidth = Symbol.BorderWidth * (TextDef.Font.Size / 8)
								Case 1 'scaled to text
									Symbol.Shape.Value = -4
									Symbol.BorderWidth = 0
								Case 2 'no symbol
									Symbol.Shape.Value = -1
									Symbol.BorderWidth = 0
							End Select
						Case 3 'Graph
							twidth = legend.GroupLabels(GroupNum).TWidth
							theight = legend.GroupLabels(GroupNum).THeight
							titleheight = legend.GroupLabels(GroupNum).TitleHeight
							titlewidth = legend.GroupLabels(GroupNum).TitleWidth
							Symbol.Radius = legend.GroupLabels(GroupNum).SymRadius
							Symbol.PcntSize = 100
							Select Case legend.GLabSymDisplayType
								Case 0 'fixed
									If legend.GLabUseActualSymSize = 1 Then Symbol.BorderWidth = Symbol.BorderWidth * (TextDef.Font.Size / 8)
								Case 1 'scaled to text
									Symbol.Shape.Value = -4
									Symbol.BorderWidth = 0
								Case 2 'no symbol
									Symbol.Shape.Value = -1
									Symbol.BorderWidth = 0
							End Select
					End Select
					' With VertSpacingType 0, pass 1 uses each entry's own box height to find the
					' largest, and passes 2 and 3 give every row that largest height; type 1 keeps
					' each entry's own height in all passes.
					Select Case legend.VertSpacingType
						Case 0
							Select Case pass
								Case 1
									maxboxheight = CSng(SpecialFunctions.Add(theight, Symbol.Radius * 2.8))
								Case 2, 3
									maxboxheight = legend.MaxBoxHeight
							End Select
						Case 1
							maxboxheight = CSng(SpecialFunctions.Add(theight, Symbol.Radius * 2.8))
					End Select
					' The entry array is created on first use and grown with spare slots; for
					' example 11 slots (0 to 10) and EntryId 11 resize it to indexes 0 to 21.
					If IsNothing(legend.Entry) Then ReDim legend.Entry(0)
					VRet = legend.Entry.Count() - 1
					If VRet < legend.EntryId Then ReDim Preserve legend.Entry(legend.EntryId + 10)
					Select Case pass
						Case 1
							If legend.GroupLabels(GroupNum).ShowVertSpace <> 0 Then
								legend.Entry(legend.EntryId).VerticalSpace = legend.GroupLabels(GroupNum).VerticalSpace
							End If
						Case 2
							With legend.Entry(legend.EntryId)
								' Height temporarily holds the starting vertical position; it is
								' turned into the entry's real height at the end of the pass.
								.Height = legend.VertPosition
								.TitleHeight = titleheight
								.TitleWidth = titlewidth
								.WidthText = twidth
								Select Case Symbol.Shape.Value
									' Shape -999 takes its width from the measured symbol height;
									' every other shape uses 2.8 times the radius plus the border
									' width.
									Case -999
										.WidthSymbol = PlotRenderer3.MeasureSymbolHeight(Symbol, gfx)
									Case Else
										.WidthSymbol = (Symbol.Radius * 2.8) + Symbol.BorderWidth
								End Select
								If legend.GroupLabels(GroupNum).ShowVertSpace <> 0 Then
									.VerticalSpace = legend.GroupLabels(GroupNum).VerticalSpace
								End If
							End With
						Case 3 'Write Legend
							' hhh is the row height used to centre text and symbol: the entry's
							' MaxHeight when Orientation is 1, otherwise the box height.
							If legend.Orientation = 1 Then 'right sided, add padding all round, but also include text + symbol
								hhh = legend.Entry(legend.EntryId).MaxHeight
							Else
								hhh = maxboxheight
							End If
							' The row top is built from the legend top, the top inside margin, the
							' legend title height, the spacing before, and the entry's Vert offset
							' computed elsewhere.
							[STop] = CInt(legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + legend.Entry(legend.EntryId).Vert)
							If legend.GroupLabels(GroupNum).CustomTitle = 1 Then
								sLeftt = CSng(legend.Left + legend.MarginInside(0)) + legend.Entry(legend.EntryId).HortSymbol
								PlotFormFactory.DrawTextLine(TitleDef, legend.Entry(legend.EntryId).WidthEntry, titleheight, CInt(sLeftt), [STop], 1, gfx)
								' In orientation 0 the title pushes its own row down; in
								' orientation 1 every row is pushed by MaxTitleHeight so rows line
								' up side by side.
								If legend.Orientation = 0 Then [STop] = CInt([STop] + titleheight)
							End If
							If legend.Orientation = 1 Then [STop] = CInt([STop] + legend.Entry(legend.EntryId).MaxTitleHeight) 'for Right Side : added MaxTitleHeight 2/15/96
							sLefta = CSng(legend.Left + legend.MarginInside(0)) + legend.Entry(legend.EntryId).HortText
							' Text is centred in the row; with theight 20 and hhh 30 it starts at
							' STop + 1 (5% of 20) + 5 (half of the 10 gap) = STop + 6.
							STopText = CInt([STop] + theight * 0.05)
							sLeft = CSng(legend.Left + legend.MarginInside(0)) + legend.Entry(legend.EntryId).HortSymbol + legend.Entry(legend.EntryId).SymbolSpace / 2
							STopSymbol = CSng([STop] + hhh / 2.1)
							If theight < hhh Then
								Dim sla As Single
								sla = System.Math.Abs(hhh - theight)
								STopText = CInt(STopText + sla * 0.5)
							End If
							' Shorter labels are nudged right by 15% of their height difference
							' from the tallest; MaxTHeight 24 and theight 20 move the text 0.6.
							If theight < legend.MaxTHeight Then
								Dim sltt As Single
								sltt = System.Math.Abs(legend.MaxTHeight - theight)
								sLefta = CSng(sLefta + (sltt * 0.15))
							End If
							PlotFormFactory.DrawTextLine(TextDef, twidth, maxboxheight, CInt(sLefta), STopText, 1, gfx)
							' With LegendSymbolColorFrom 0 the symbol's fill and border are
							' replaced by the plot's interior fill and border settings, overriding
							' the colors from FormatSymbol, so the legend matches the drawn plot.
							If plot.LegendSymbolColorFrom = 0 Then
								If plot.InteriorObjectsFills.FormatSource = _ObjectFormatSource.SingleBase Then
									Symbol.Fill = CType(plot.InteriorObjectsFills.Group(0).Fill.Clone, FillStructure)
									Symbol.FillTransparency = plot.InteriorObjectsFills.Group(0).Transparency
								Else
									Symbol.Fill = CType(plot.InteriorObjectsFills.Group(GroupNum).Fill.Clone, FillStructure)
									Symbol.FillTransparency = plot.InteriorObjectsFills.Group(GroupNum).Transparency
								End If
								Select Case plot.InteriorObjectsBorders.Line.FormatSource
									Case _ObjectFormatSource.Group
										If plot.InteriorObjectsFills.FormatSource = _ObjectFormatSource.SingleBase Then
											Symbol.BorderColor = AxisScaling.GetFillColor(plot.InteriorObjectsFills.Group(0).Fill)
											Symbol.BorderColorTransparency = plot.InteriorObjectsFills.Group(0).Transparency
										Else
											Symbol.BorderColor = AxisScaling.GetFillColor(plot.InteriorObjectsFills.Group(GroupNum).Fill)
											Symbol.BorderColorTransparency = plot.InteriorObjectsFills.Group(GroupNum).Transparency
										End If
									Case _ObjectFormatSource.SingleBase
										Symbol.BorderColor = AxisScaling.GetFillColor(plot.InteriorObjectsBorders.Line.Group(0).Fill)
										Symbol.BorderColorTransparency = plot.InteriorObjectsBorders.Line.Group(0).Transparency
									Case _ObjectFormatSource.Multiple
										Symbol.BorderColor = AxisScaling.GetFillColor(plot.InteriorObjectsBorders.Line.Group(GroupNum).Fill)
										Symbol.BorderColorTransparency = plot.InteriorObjectsBorders.Line.Group(GroupNum).Transparency
								End Select
							End If
							AxisHelper.DrawSymbol(Symbol, sLeft, STopSymbol, gfx)
					End Select
					' VertPosition advances by the same row height chosen above, so pass 3 rows
					' land where pass 2 measured them.
					Select Case legend.VertSpacingType
						Case 0
							Select Case pass
								Case 1
									legend.VertPosition = CInt(legend.VertPosition + maxboxheight)
								Case 2, 3
									legend.VertPosition = CInt(legend.VertPosition + legend.MaxBoxHeight)
							End Select
						Case 1
							legend.VertPosition = CInt(legend.VertPosition + maxboxheight)
					End Select
					legend.VertPosition = legend.VertPosition + (legend.SpacingBefore + legend.SpacingAfter)
					If legend.Orientation = 0 Then
						If legend.GroupLabels(GroupNum).ShowVertSpace <> 0 Then
							legend.VertPosition = legend.VertPosition + legend.GroupLabels(GroupNum).VerticalSpace
						End If
					End If
					' MaxBoxHeight only grows in passes 1 and 2; pass 3 only reads it.
					Select Case pass
						Case 1
							If maxboxheight > legend.MaxBoxHeight Then legend.MaxBoxHeight = maxboxheight
						Case 2
							If maxboxheight > legend.MaxBoxHeight Then legend.MaxBoxHeight = maxboxheight
							' The stored start is subtracted from the advanced position; for
							' example start 100, box 30, spacings 4 and 4 and a vertical space of
							' 5 in orientation 0 end at 143, giving a height of 43.
							legend.Entry(legend.EntryId).Height = legend.VertPosition - legend.Entry(legend.EntryId).Height
					End Select
				End If
			End If 'legend.show
		Next 
		
	End Sub
	
End Module
End Namespace
