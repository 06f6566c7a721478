Namespace Reporting
Partial Module LegendDrawing
	Public Sub DrawLegendEntries(ByVal d As Integer, ByRef e As BoxPlotStructure, ByRef g As System.Drawing.Graphics)
		Dim j As LegendStructures.TextLineStructure
		Dim m As Single
		Dim n As LegendStructures.TextLineStructure
		Dim o, r, x, [as] As Single
		j.AllocateArrays()
		n.AllocateArrays()
		Dim i As Integer = 0
		For y As Integer = 1 To e.Legend.NumSLab
			With e.Legend.SymbolLabels(y)
				i = 0
				With e.ExtraSymbols.Ref(y)
					.Valid = 0
					If IsNumeric(.LocationX) Then
						If IsNumeric(.LocationY) Then
							.Valid = 1
						End If
					End If
				End With
				If (.Show <> 0) And (e.ExtraSymbols.Ref(y).Active = 1) And (e.ExtraSymbols.Ref(y).Valid = 1) Then
					If d = 1 Then
						LegendLayout.AddLegendSection(i, e.Legend.SymbolLabels(y).NewColumn, e.Legend)
					End If
					If .CustomTitle = 1 Then
						n = CType(.Title.Clone, LegendStructures.TextLineStructure)
					End If
					Dim ca As LegendStructures.SymbolStructure = CType(e.ExtraSymbols.Group(y).Clone, LegendStructures.SymbolStructure)
					If .CustomFont = 0 Then
						j = CType(e.Legend.SymbolLabels(0).TxT.Clone, LegendStructures.TextLineStructure)
						Select Case e.Legend.SLabColorSource
							Case 0
								j.Color = e.Legend.SymbolLabels(0).TxT.Color
							Case 1
								j.Color = AxisScaling.GetFillArgb(ca.Fill)
								j.Transparency = ca.FillTransparency
							Case 2
								j.Color = ca.BorderColor.ToArgb
								j.Transparency = ca.BorderColorTransparency
						End Select
					Else
						j = CType(.TxT.Clone, LegendStructures.TextLineStructure)
					End If
					If .CustomLayout = 0 Then
						AxisScaling.CopyTextLineStyle(e.Legend.SymbolLabels(0).TxT, j)
					Else
						AxisScaling.CopyTextLineStyle(.TxT, j)
					End If
					With j
						Dim by As Integer = .LayType
						.VertAlign(by) = 0
						.Text = e.Legend.SymbolLabels(y).TxT.Text
					End With
					e.Legend.EntryId += 1
					Select Case d
						Case 1
							e.Legend.NumEntries = e.Legend.NumEntries + 1
							If .CustomTitle = 1 Then
								ChartRenderer2.MeasureTextLine(n, .TitleWidth, .TitleHeight, g)
							Else
								.TitleWidth = 0
								.TitleHeight = 0
							End If
							o = .TitleHeight
							r = .TitleWidth
							ChartRenderer2.MeasureTextLine(j, .TWidth, .THeight, g)
							If .THeight > e.Legend.MaxTHeight Then e.Legend.MaxTHeight = .THeight
							x = .TWidth
							m = .THeight
							Dim cf As Single
							Dim ce As Single = e.Legend.SymbolLabels(0).SymbolSize * 0.01
							If e.Legend.SymbolLabels(y).CustomSize = 0 Then
								cf = 1
							Else
								cf = e.Legend.SymbolLabels(y).SymbolSize * 0.01
							End If
							Select Case e.Legend.SLabDisplayAsSquares
								Case 0
									Select Case e.Legend.SLabUseActualSymSize
										Case 0
											If ca.PcntSize > 0 Then
												ca.Radius = CSng(ca.Radius * ce * cf * ca.PcntSize * 0.01)
											Else
												ca.Radius = GlobalSettings.UpdateTimeoutSeconds * ce * cf
											End If
											ca.PcntSize = 100.0!
										Case 1
											Dim cg As Single = CSng(m / 3.4 * ce * cf)
											ca.Radius = cg
											ca.PcntSize = 100.0!
											ca.BorderWidth = ca.BorderWidth * (j.Font.Size / 12.0!)
									End Select
								Case 1
									Dim ch As Single = CSng(m / 3.4 * ce * cf)
									ca.Shape.Value = -4
									ca.BorderWidth = 0
									ca.Radius = ch
									ca.PcntSize = 100.0!
							End Select
							.SymRadius = ca.Radius
						Case 2
							x = .TWidth
							m = .THeight
							o = .TitleHeight
							r = .TitleWidth
							ca.Radius = .SymRadius
							ca.PcntSize = 100.0!
							Select Case e.Legend.SLabDisplayAsSquares
								Case 0
									If e.Legend.SLabUseActualSymSize = 1 Then ca.BorderWidth = ca.BorderWidth * (j.Font.Size / 12.0!)
								Case 1
									ca.Shape.Value = -4
									ca.BorderWidth = 0
							End Select
						Case 3
							x = .TWidth
							m = .THeight
							o = .TitleHeight
							r = .TitleWidth
							ca.Radius = .SymRadius
							ca.PcntSize = 100.0!
							Select Case e.Legend.SLabDisplayAsSquares
								Case 0
									If e.Legend.SLabUseActualSymSize = 1 Then ca.BorderWidth = ca.BorderWidth * (j.Font.Size / 12.0!)
								Case 1
									ca.Shape.Value = -4
									ca.BorderWidth = 0
							End Select
					End Select
					Select Case e.Legend.VertSpacingType
						Case 0
							Select Case d
								Case 1
									[as] = CSng(SpecialFunctions.Add(m, ca.Radius * 2.8))
								Case 2, 3
									[as] = e.Legend.MaxBoxHeight
							End Select
						Case 1
							[as] = CSng(SpecialFunctions.Add(m, ca.Radius * 2.8))
					End Select
					Dim cb As Single = CSng([as] * 0.8)
					Dim cn As Single
					Dim co As Single
					If e.Legend.Entry Is Nothing Then ReDim e.Legend.Entry(10)
					Dim bz As Integer = e.Legend.Entry.Count - 1
					If bz < e.Legend.EntryId Then
						ReDim Preserve e.Legend.Entry(e.Legend.EntryId + 10)
					End If
					Select Case d
						Case 1
							If e.Legend.SymbolLabels(y).ShowVertSpace <> 0 Then
								e.Legend.Entry(e.Legend.EntryId).VerticalSpace = e.Legend.SymbolLabels(y).VerticalSpace
							End If
						Case 2
							With e.Legend.Entry(e.Legend.EntryId)
								.Height = e.Legend.VertPosition
								.TitleHeight = o
								.TitleWidth = r
								.WidthText = x
								Dim cz As Integer = ca.Shape.Value
								Select Case cz
									Case -999
										.WidthSymbol = PlotRenderer3.MeasureSymbolHeight(ca, g)
									Case Else
										.WidthSymbol = CSng(ca.Radius * 2.8 + ca.BorderWidth)
								End Select
								If e.Legend.SymbolLabels(y).ShowVertSpace <> 0 Then
									.VerticalSpace = e.Legend.SymbolLabels(y).VerticalSpace
								End If
							End With
						Case 3
							Dim cl As Integer
							Dim ck As Integer
							Dim cm, cc, cd As Single
							Dim ci As Single
							Dim cj As Single
							If e.Legend.Orientation = 1 Then
								cj = e.Legend.Entry(e.Legend.EntryId).MaxHeight
							Else
								cj = [as]
							End If
							cl = CInt(e.Legend.Top + e.Legend.MarginInside(2) + e.Legend.THeightTitle + e.Legend.SpacingBefore + e.Legend.Entry(e.Legend.EntryId).Vert)
							If e.Legend.SymbolLabels(y).CustomTitle = 1 Then
								cn = e.Legend.Entry(e.Legend.EntryId).WidthEntry
								cm = CSng(e.Legend.Left + e.Legend.MarginInside(0) + e.Legend.Entry(e.Legend.EntryId).HortSymbol)
								PlotFormFactory.DrawTextLine(n, cn, o, CInt(cm), cl, 1, g)
								If e.Legend.Orientation = 0 Then
									cl = CInt(cl + o)
								End If
							End If
							If e.Legend.Orientation = 1 Then
								cl = CInt(cl + e.Legend.Entry(e.Legend.EntryId).MaxTitleHeight)
							End If
							ck = CInt(cl + m * 0.05)
							cc = e.Legend.Left + e.Legend.MarginInside(0) + e.Legend.Entry(e.Legend.EntryId).HortSymbol + e.Legend.Entry(e.Legend.EntryId).SymbolSpace / 2
							cd = CSng(cl + cj / 2.1)
							ci = CSng(e.Legend.Left + e.Legend.MarginInside(0) + e.Legend.Entry(e.Legend.EntryId).HortText)
							If m < cj Then
								co = Math.Abs(cj - m)
								ck = CInt(ck + co * 0.5)
							End If
							If m < e.Legend.MaxTHeight Then
								Dim cp As Single = Math.Abs(e.Legend.MaxTHeight - m)
								ci = CSng(ci + cp * 0.15)
							End If
							PlotFormFactory.DrawTextLine(j, x, [as], CInt(ci), ck, 1, g)
							AxisHelper.DrawSymbol(ca, cc, cd, g)
					End Select
					Select Case e.Legend.VertSpacingType
						Case 0
							Select Case d
								Case 1
									e.Legend.VertPosition = CInt(e.Legend.VertPosition + [as])
								Case 2, 3
									e.Legend.VertPosition = CInt(e.Legend.VertPosition + e.Legend.MaxBoxHeight)
							End Select
						Case 1
							e.Legend.VertPosition = CInt(e.Legend.VertPosition + [as])
					End Select
					e.Legend.VertPosition += (e.Legend.SpacingBefore + e.Legend.SpacingAfter)
					If e.Legend.Orientation = 0 Then
						If e.Legend.SymbolLabels(y).ShowVertSpace <> 0 Then
							e.Legend.VertPosition += e.Legend.SymbolLabels(y).VerticalSpace
						End If
					End If
					Select Case d
						Case 3
						Case 1
							If [as] > e.Legend.MaxBoxHeight Then
								e.Legend.MaxBoxHeight = [as]
							End If
						Case 2
							With e.Legend.Entry(e.Legend.EntryId)
								.Height = e.Legend.VertPosition - .Height
							End With
							If [as] > e.Legend.MaxBoxHeight Then
								e.Legend.MaxBoxHeight = [as]
							End If
					End Select
				End If
			End With
		Next
	End Sub

End Module
End Namespace
