' Builds a hierarchical clustering of a pairwise distance matrix and draws the legend for the
' resulting dendrogram plot. ComputeClusterLinks first saves the starting distances, then merges
' the closest pair once per remaining row, recording each link's height and member list, and
' finally scores how well the merge heights reproduce the saved distances. The legend code runs in
' passes selected by cT: pass 1 measures, pass 2 records entry geometry, and pass 3 draws. Shared
' Legend fields (VertPosition, MaxBoxHeight, MaxTHeight, Entry, EntryId) carry results from one
' pass to the next, so the passes must run in that order.
Imports System.Math

Namespace Reporting
Partial Module AxisScaling2

	''' <summary>
	''' Pairs are always visited as (JIndex, k) with JIndex &lt; k, and RowMatrix/ClusterMatrix turn
	''' such a pair into the DistMat cell that stores it.
	''' </summary>
	Sub ComputeClusterLinks(ByRef DF1 As AnalysisModels.DblDendro1Type, ByRef pan As ZENDEZO.PanelFrm)
		Dim j, k As Integer, newdistkj As Double
		Dim dxkj As Double, diffdist, rowidx, colidx, colstart, j1, j2, j3, r1, r2, r3 As Integer

		If pan IsNot Nothing Then
			StyleMapper.AppendLine(pan.RichTextBox_Notes, StringTable.ReadString(833658))
		End If

		' Saves every starting pair distance in DistMatHold, because DistMat is overwritten by the
		' merges and the final comparison needs the original values.
		For DF1.JIndex = 1 To DF1.ClusterInfo.NumRows - 1
			If DF1.JIndex Mod 20 = 0 Then
				ChartHelpers.PollForCancel()
				If pan IsNot Nothing Then StyleMapper.AppendLine(pan.RichTextBox_Notes, StringTable.ReadString(972265) & DF1.JIndex)
			End If
			For k = DF1.JIndex + 1 To DF1.ClusterInfo.NumRows
				rowidx = DF1.RowMatrix(DF1.JIndex, k) : colidx = DF1.ClusterMatrix(DF1.JIndex, k)
				DF1.DistMatHold(rowidx, colidx) = DF1.DistMat(rowidx, colidx)
			Next
		Next

		DF1.NumLinks = 0
		ReDim DF1.FactorMatrix(DF1.ClusterInfo.NumRows - 1, DF1.ClusterInfo.NumRows + 1)
		ReDim DF1.NClust(DF1.ClusterInfo.NumRows)
		ReDim DF1.Dist(DF1.ClusterInfo.NumRows)
		' Starting value for each minimum search, so that any real distance below 1E200 replaces
		' it.
		DF1.MaxDistReset = 10 ^ 200

		For DF1.NumLinks = 1 To DF1.ClusterInfo.NumRows - 1
			ChartHelpers.PollForCancel()
			If pan IsNot Nothing Then StyleMapper.AppendLine(pan.RichTextBox_Notes, StringTable.ReadString(972302) & DF1.NumLinks)
			dxkj = DF1.MaxDistReset
			' The strict "<" keeps the first minimal pair in scan order when distances tie.
			For DF1.JIndex = 1 To DF1.ClusterInfo.NumRows - 1
				For k = DF1.JIndex + 1 To DF1.ClusterInfo.NumRows
					rowidx = DF1.RowMatrix(DF1.JIndex, k) : colidx = DF1.ClusterMatrix(DF1.JIndex, k)
					newdistkj = DF1.DistMat(rowidx, colidx)
					If newdistkj < dxkj Then
						dxkj = newdistkj : DF1.MinJ = DF1.JIndex : DF1.MinK = k
					End If
				Next
			Next

			DF1.Dist(DF1.NumLinks) = dxkj
			diffdist = 0 : colstart = 0
			' Finds the latest earlier link whose first member is MinJ and copies its members, so
			' the new link holds the whole cluster and not just one index; on the first link this
			' loop never runs.
			For j2 = DF1.NumLinks - 1 To 1 Step -1
				If DF1.FactorMatrix(j2, 1) = DF1.MinJ Then
					diffdist = -1
					For r2 = 1 To DF1.NClust(j2)
						DF1.NClust(DF1.NumLinks) += 1
						DF1.FactorMatrix(DF1.NumLinks, DF1.NClust(DF1.NumLinks)) = DF1.FactorMatrix(j2, r2)
					Next
					Exit For
				End If
			Next
			' MinJ was never merged before, so it joins as a single member.
			If diffdist = 0 Then
				DF1.NClust(DF1.NumLinks) += 1
				DF1.FactorMatrix(DF1.NumLinks, DF1.NClust(DF1.NumLinks)) = DF1.MinJ
			End If
			' When no earlier link matched, j2 ends at 0 and NClust(0) is always 0, so a singleton
			' gets size 1.
			DF1.ClusterSizeI = DF1.NClust(j2) : If DF1.ClusterSizeI = 0 Then DF1.ClusterSizeI = 1
			For j2 = DF1.NumLinks - 1 To 1 Step -1
				' Same lookup for MinK. Because MinJ < MinK, a link's first member is always its
				' MinJ, which is why clusters are found through column 1.
				If DF1.FactorMatrix(j2, 1) = DF1.MinK Then
					colstart = -1
					For r2 = 1 To DF1.NClust(j2)
						DF1.NClust(DF1.NumLinks) += 1
						DF1.FactorMatrix(DF1.NumLinks, DF1.NClust(DF1.NumLinks)) = DF1.FactorMatrix(j2, r2)
					Next
					Exit For
				End If
			Next

			If colstart = 0 Then
				DF1.NClust(DF1.NumLinks) += 1
				DF1.FactorMatrix(DF1.NumLinks, DF1.NClust(DF1.NumLinks)) = DF1.MinK
			End If
			' Example: if MinJ's cluster has 3 members and MinK is a singleton, sizes are 3 and 1.
			DF1.ClusterSizeJ = DF1.NClust(j2) : If DF1.ClusterSizeJ = 0 Then DF1.ClusterSizeJ = 1

			' Picks the four coefficients passed to UpdateDistancesAfterMerge according to
			' LinkType.
			Select Case DF1.LinkType
				Case Is = 1
					DF1.FirstSlope = 0.5 : DF1.SecondSlope = 0.5 : DF1.Beta = 0 : DF1.GStatistic = -0.5

				Case Is = 2
					DF1.FirstSlope = 0.5 : DF1.SecondSlope = 0.5 : DF1.Beta = 0 : DF1.GStatistic = 0.5

				Case Is = 3
					DF1.FirstSlope = 0.5 : DF1.SecondSlope = 0.5 : DF1.Beta = 0 : DF1.GStatistic = 0.0

				' Size-weighted slopes, e.g. sizes 3 and 1 give FirstSlope 0.75 and SecondSlope
				' 0.25.
				Case Is = 4
					DF1.FirstSlope = DF1.ClusterSizeI / (DF1.ClusterSizeI + DF1.ClusterSizeJ) : DF1.SecondSlope = 1 - DF1.FirstSlope
					DF1.Beta = 0 : DF1.GStatistic = 0

				Case Is = 5
					DF1.FirstSlope = 0.5 : DF1.SecondSlope = 0.5 : DF1.Beta = -0.25 : DF1.GStatistic = 0

				' Sizes 3 and 1 give slopes 0.75 and 0.25 and Beta -0.1875.
				Case Is = 6
					DF1.FirstSlope = DF1.ClusterSizeI / (DF1.ClusterSizeI + DF1.ClusterSizeJ) : DF1.SecondSlope = 1 - DF1.FirstSlope
					DF1.Beta = -(DF1.FirstSlope * DF1.SecondSlope) : DF1.GStatistic = 0

				' Only GStatistic is set here; the slopes and Beta keep whatever values DF1
				' already held.
				Case Is = 7
					DF1.GStatistic = 0

				' User-supplied coefficients. Beta is assigned only when BetaType is 1, otherwise
				' it keeps its earlier value; sizes 2 and 2 give Beta -4/4/4 = -0.25.
				Case Else
					DF1.FirstSlope = DF1.Alpha : DF1.SecondSlope = DF1.Alpha

					If DF1.AlphaType = 1 Then
						DF1.FirstSlope = DF1.ClusterSizeI / (DF1.ClusterSizeI + DF1.ClusterSizeJ)
						DF1.SecondSlope = DF1.ClusterSizeJ / (DF1.ClusterSizeI + DF1.ClusterSizeJ)
					End If

					If DF1.BetaType = 1 Then
						DF1.Beta = -DF1.ClusterSizeI * DF1.ClusterSizeJ / (DF1.ClusterSizeI + DF1.ClusterSizeJ) / (DF1.ClusterSizeI + DF1.ClusterSizeJ)
					End If

					DF1.GStatistic = DF1.Gamma
			End Select

			' Must follow the coefficient choice, since it reads MinJ, MinK and the coefficients
			' just set.
			UpdateDistancesAfterMerge(DF1)
		Next ' Next iteration DF1.NumLinks

		If pan IsNot Nothing Then StyleMapper.AppendLine(pan.RichTextBox_Notes, StringTable.ReadString(833726))

		DF1.NumLinks = DF1.ClusterInfo.NumRows - 1

		' For each link, lowers the distance of every pair of its members to that link's height
		' when the stored distance is higher.
		For j = 1 To DF1.NumLinks
			ChartHelpers.PollForCancel()
			For DF1.JIndex = 1 To DF1.ClusterInfo.NumRows
				' Member lists are packed from column 1 and end at the first zero. Example:
				' {2,5,0,...} stops at JIndex 3, giving j3 = 2; a full row of NumRows members
				' gives j3 = NumRows.
				If DF1.FactorMatrix(j, DF1.JIndex) = 0 Or DF1.JIndex = DF1.ClusterInfo.NumRows Then
					If DF1.JIndex = DF1.ClusterInfo.NumRows And DF1.FactorMatrix(j, DF1.JIndex) > 0 Then
						j3 = DF1.JIndex
					Else
						j3 = DF1.JIndex - 1
					End If

					For r3 = 1 To j3 - 1
						For r1 = r3 + 1 To j3
							j1 = DF1.FactorMatrix(j, r3) : j2 = DF1.FactorMatrix(j, r1)
							rowidx = DF1.RowMatrix(j1, j2) : colidx = DF1.ClusterMatrix(j1, j2)
							If DF1.DistMat(rowidx, colidx) > DF1.Dist(j) Then DF1.DistMat(rowidx, colidx) = DF1.Dist(j)
						Next r1
					Next r3
					Exit For
				End If
			Next DF1.JIndex
		Next

		If pan IsNot Nothing Then StyleMapper.AppendLine(pan.RichTextBox_Notes, StringTable.ReadString(833759))

		Dim Dif As Double, SS1 As Double, SS2 As Double, SS3 As Double, SS4 As Double, SS5 As Double
		Dim SE1 As Double, SE2 As Double, SE3 As Double, dynamic_r1 As Double, dynamic_r2 As Double
		SS1 = 0 : SS2 = 0 : SS3 = 0 : SS4 = 0 : SS5 = 0 : SE1 = 0 : SE2 = 0 : SE3 = 0 : DF1.QStatistic = 0

		' Accumulates sums over all n(n-1)/2 pairs, comparing saved distances (dynamic_r1) with
		' the adjusted ones (dynamic_r2); QStatistic ends as the pair count.
		For DF1.JIndex = 1 To DF1.ClusterInfo.NumRows - 1
			ChartHelpers.PollForCancel()
			For k = DF1.JIndex + 1 To DF1.ClusterInfo.NumRows
				DF1.QStatistic = DF1.QStatistic + 1 : r1 = DF1.RowMatrix(DF1.JIndex, k) : r2 = DF1.ClusterMatrix(DF1.JIndex, k)
				dynamic_r1 = DF1.DistMatHold(r1, r2) : dynamic_r2 = DF1.DistMat(r1, r2)
				SS1 = SS1 + dynamic_r1 : SS2 = SS2 + dynamic_r2 : SS3 = SS3 + dynamic_r1 * dynamic_r1
				SS4 = SS4 + dynamic_r1 * dynamic_r2 : SS5 = SS5 + dynamic_r2 * dynamic_r2 : Dif = Abs((dynamic_r1 - dynamic_r2))
				SE2 = SE2 + Dif * Dif : SE3 = SE3 + Dif : SE1 = SE1 + dynamic_r2 * dynamic_r2
			Next k
		Next DF1.JIndex

		' Centered sums give a Pearson correlation; it is 0 when the cross term is 0 or when the
		' variance product is not positive.
		If DF1.QStatistic <> 0 Then
			SS4 = SS4 - SS1 * SS2 / DF1.QStatistic : SS3 = SS3 - SS1 * SS1 / DF1.QStatistic : SS5 = SS5 - SS2 * SS2 / DF1.QStatistic

			If SS4 = 0 Then
				DF1.Corr = 0
			Else
				DF1.Corr = Sqrt(SS3 * SS5)
				If DF1.Corr > 0 Then DF1.Corr = SS4 / Sqrt(SS3 * SS5) Else DF1.Corr = 0
			End If
		End If

		' compute distortion indexes 
		If SE1 <> 0 Then DF1.Delta10 = Math.Sqrt(Math.Abs(SE2 / SE1))
		' Delta10 is the root of squared differences over the sum of squared adjusted distances;
		' Delta5 is absolute differences over the sum of adjusted distances.
		If SS2 <> 0 Then DF1.Delta5 = SE3 / SS2

	End Sub

	''' <summary>
	''' Resets EntryId so each pass numbers entries from 1, then draws the legend sections in the
	''' order held in EntryOrder(0..NumEntryOrder).
	''' </summary>
	Sub DrawLegend2(ByVal cT As Integer, ByRef DF1 As PlotStructures.DblDendroStructure, ByRef g As Graphics)
		Dim j As Integer
		DF1.Legend.EntryId = 0

		For j = 0 To DF1.Legend.NumEntryOrder
			Select Case DF1.Legend.EntryOrder(j)
				Case Is = 0
					DendrogramRenderer.DrawGroupLegend(cT, DF1.PlotData.NumGroups, DF1.Parms.ClusterLineRows.Line, DF1.Legend, g)
				Case Is = 1
					LegendDrawing.DrawLegendLabels(cT, DF1.NumLines, DF1.Legend, DF1.ExtraLines, DF1.Line, g)
				Case Is = 2
					DrawLegend(cT, DF1, g)
			End Select
		Next j
	End Sub

	Sub DrawGroupLabels(ByVal cT As Integer, ByVal NumLines As Integer, ByRef ExtraLines As LegendStructures.LineGroupsStructure, _
						ByRef Legend As LegendStructures.LegendType, ByRef g As Graphics)
		Dim entrynum, i, FirstSel, LastSel, j, k As Integer
		FirstSel = 0 : LastSel = 0
		' FirstSel and LastSel are the lowest and highest shown labels within NumLines; both stay
		' 0 when none is shown.
		For i = 1 To NumLines : If Legend.GroupLabels(i).Show <> 0 Then LastSel = i
		Next i
		For j = 1 To NumLines
			If Legend.GroupLabels(j).Show <> 0 Then FirstSel = j : Exit For
		Next j
		entrynum = 0
		Dim DataLine As LegendStructures.LineStructure
		Dim DataSymbol As New LegendStructures.SymbolStructure
		For k = 1 To Legend.NumGLab  ' Plot group labels first
			i = Legend.GroupOrder(k) : entrynum = 0
			' Labels are visited in GroupOrder; an entry is drawn only when its label is shown,
			' groups are enabled and its index is within NumLines.
			If Legend.GroupLabels(i).Show <> 0 And Legend.ShowGroups = 1 And i <= NumLines Then
				DataLine = AxisHelper.GetLineFormat(i, ExtraLines)
				Dim LegendTitle As String
				' Without a custom label, the title is a fixed prefix followed by the group index.
				If Legend.GroupLabels(i).CustomLabel = 0 Then LegendTitle = StringTable.ReadString(153863) & i.ToString Else LegendTitle = Legend.GroupLabels(i).TxT.Text
				LegendLayout.DrawLegendEntry(0, cT, i, entrynum, LegendTitle, i = FirstSel, i = LastSel, Legend, DataLine, DataSymbol, g)
			End If
		Next k

	End Sub

	''' <summary>
	''' Handles symbol labels for one pass (cT 1, 2 or 3); pass 2 relies on the sizes stored by pass
	''' 1, and pass 3 relies on the Entry positions.
	''' </summary>
	Sub DrawLegend(ByVal cT As Integer, ByRef DF1 As PlotStructures.DblDendroStructure, ByRef g As Graphics)
		Dim z As Integer : Dim ts As New LegendStructures.TextLineStructure
		Dim tp, txp, H, SLHeight As Single
		Dim WLText, HLText As Single
		Dim ts2 As New LegendStructures.TextLineStructure
		ts.AllocateArrays() : ts2.AllocateArrays()

		Dim STemp As New LegendStructures.SymbolStructure
		z = 0

		With DF1
			For j As Int32 = 1 To .Legend.NumSLab
				z = 0
				.ExtraSymbols.Ref(j).Valid = 0

				' An entry counts as valid only when both location values are numeric, and only
				' valid, active, shown labels produce entries.
				If IsNumeric(.ExtraSymbols.Ref(j).LocationX) Then
					If IsNumeric(.ExtraSymbols.Ref(j).LocationY) Then .ExtraSymbols.Ref(j).Valid = 1
				End If

				If .Legend.SymbolLabels(j).Show <> 0 And .ExtraSymbols.Ref(j).Active = 1 And .ExtraSymbols.Ref(j).Valid = 1 Then

					If cT = 1 Then LegendLayout.AddLegendSection(z, .Legend.SymbolLabels(j).NewColumn, .Legend)
					If .Legend.SymbolLabels(j).CustomTitle = 1 Then ts2 = .Legend.SymbolLabels(j).Title.Clone
					STemp = .ExtraSymbols.Group(j).Clone

					' Without a custom font, label 0's text is the template and its color comes
					' from label 0 (0), the symbol fill (1) or the symbol border (2).
					If .Legend.SymbolLabels(j).CustomFont = 0 Then
						ts = .Legend.SymbolLabels(0).TxT.Clone
						Select Case .Legend.SLabColorSource
							Case Is = 0
								ts.Color = .Legend.SymbolLabels(0).TxT.Color
							Case Is = 1
								ts.Color = AxisScaling.GetFillArgb(STemp.Fill)
								ts.Transparency = STemp.FillTransparency
							Case Is = 2
								ts.Color = STemp.BorderColor.ToArgb : ts.Transparency = STemp.BorderColorTransparency
						End Select

					Else
						ts = .Legend.SymbolLabels(j).TxT.Clone
					End If

					If .Legend.SymbolLabels(j).CustomLayout = 0 Then
						Call AxisScaling.CopyTextLineStyle(.Legend.SymbolLabels(0).TxT, ts)
					Else
						Call AxisScaling.CopyTextLineStyle(.Legend.SymbolLabels(j).TxT, ts)
					End If
					' EntryId is raised once per shown label in every pass, so the same label maps
					' to the same Entry slot in each pass.
					Dim Lay As Integer = ts.LayType : ts.VertAlign(Lay) = 0 : ts.Text = .Legend.SymbolLabels(j).TxT.Text : .Legend.EntryId += 1

					Select Case cT
						Case Is = 1
							.Legend.NumEntries = .Legend.NumEntries + 1
							If .Legend.SymbolLabels(j).CustomTitle = 1 Then Call ChartRenderer2.MeasureTextLine(ts2, .Legend.SymbolLabels(j).TitleWidth, .Legend.SymbolLabels(j).TitleHeight, g) Else .Legend.SymbolLabels(j).TitleWidth = 0 : .Legend.SymbolLabels(j).TitleHeight = 0
							H = .Legend.SymbolLabels(j).TitleHeight : txp = .Legend.SymbolLabels(j).TitleWidth : Call ChartRenderer2.MeasureTextLine(ts, .Legend.SymbolLabels(j).TWidth, .Legend.SymbolLabels(j).THeight, g)
							If .Legend.SymbolLabels(j).THeight > .Legend.MaxTHeight Then .Legend.MaxTHeight = .Legend.SymbolLabels(j).THeight
							WLText = .Legend.SymbolLabels(j).TWidth : HLText = .Legend.SymbolLabels(j).THeight

							' Example: SymbolSize of label 0 = 50 gives pctSlice 0.5; with no
							' custom size, Radius 10 and PcntSize 80 give 10*0.5*1*0.8 = 4.
							Dim pctSlice As Single = .Legend.SymbolLabels(0).SymbolSize * 0.01 : Dim pctOther As Single
							If .Legend.SymbolLabels(j).CustomSize = 0 Then pctOther = 1 Else pctOther = .Legend.SymbolLabels(j).SymbolSize * 0.01
							Dim FinalRadius, FinalRadiusMin As Single

							Select Case .Legend.SLabDisplayAsSquares
								Case Is = 0
									Select Case .Legend.SLabUseActualSymSize
										Case Is = 0
											If STemp.PcntSize > 0 Then
												STemp.Radius = STemp.Radius * pctSlice * pctOther * STemp.PcntSize * 0.01
											Else
												STemp.Radius = GlobalSettings.UpdateTimeoutSeconds * pctSlice * pctOther
											End If
											STemp.PcntSize = 100

										Case Is = 1
											' The symbol size follows the text height instead, and
											' the border width scales with the font size relative
											' to 12.
											FinalRadius = HLText / 3.4 * pctSlice * pctOther : STemp.Radius = FinalRadius : STemp.PcntSize = 100
											STemp.BorderWidth = STemp.BorderWidth * (ts.Font.Size / 12)
									End Select

								Case Is = 1
									' Square display forces shape -4 with no border and sizes it
									' from the text height.
									FinalRadiusMin = HLText / 3.4 * pctSlice * pctOther : STemp.Shape.Value = -4 : STemp.BorderWidth = 0
									STemp.Radius = FinalRadiusMin : STemp.PcntSize = 100
							End Select

							' Stores the final radius so passes 2 and 3 reuse it without
							' recomputing.
							.Legend.SymbolLabels(j).SymRadius = STemp.Radius

						Case Is = 2
							WLText = .Legend.SymbolLabels(j).TWidth : HLText = .Legend.SymbolLabels(j).THeight : H = .Legend.SymbolLabels(j).TitleHeight : txp = .Legend.SymbolLabels(j).TitleWidth
							STemp.Radius = .Legend.SymbolLabels(j).SymRadius : STemp.PcntSize = 100
							Select Case .Legend.SLabDisplayAsSquares
								Case Is = 0 : If .Legend.SLabUseActualSymSize = 1 Then STemp.BorderWidth = STemp.BorderWidth * (ts.Font.Size / 12)
								Case Is = 1 : STemp.BorderWidth = 0
							End Select

						Case Is = 3
							WLText = .Legend.SymbolLabels(j).TWidth : HLText = .Legend.SymbolLabels(j).THeight : H = .Legend.SymbolLabels(j).TitleHeight : txp = .Legend.SymbolLabels(j).TitleWidth
							STemp.Radius = .Legend.SymbolLabels(j).SymRadius : STemp.PcntSize = 100

							Select Case .Legend.SLabDisplayAsSquares
								Case Is = 0 : If .Legend.SLabUseActualSymSize = 1 Then STemp.BorderWidth = STemp.BorderWidth * (ts.Font.Size / 12)
								Case Is = 1 : STemp.Shape.Value = -4 : STemp.BorderWidth = 0
							End Select
					End Select

					' Row height: in pass 1, or with spacing type 1, it is text height combined
					' with 2.8 radii; otherwise passes 2 and 3 use the uniform MaxBoxHeight.
					Select Case .Legend.VertSpacingType
						Case Is = 0
							Select Case cT
								Case Is = 1 : tp = SpecialFunctions.Add(HLText, (STemp.Radius * 2.8))
								Case Is = 2, 3 : tp = .Legend.MaxBoxHeight
							End Select

						Case Is = 1 : tp = SpecialFunctions.Add(HLText, (STemp.Radius * 2.8))
					End Select

					SLHeight = tp * 0.8
					If .Legend.Entry Is Nothing Then ReDim .Legend.Entry(10)
					Dim EntryMax As Integer = .Legend.Entry.Count - 1
					' Grows the Entry array with ten spare slots whenever EntryId passes its end,
					' keeping the existing entries.
					If EntryMax < .Legend.EntryId Then ReDim Preserve .Legend.Entry(.Legend.EntryId + 10)

					Select Case cT
						Case Is = 1
							If .Legend.SymbolLabels(j).ShowVertSpace Then .Legend.Entry(.Legend.EntryId).VerticalSpace = .Legend.SymbolLabels(j).VerticalSpace

						Case Is = 2
							With .Legend.Entry(.Legend.EntryId)
								' Height temporarily holds the starting VertPosition; the pass 2
								' block at the end turns it into the height this entry used.
								.Height = DF1.Legend.VertPosition : .TitleHeight = H : .TitleWidth = txp : .WidthText = WLText

								' Shape -999 is measured from the symbol itself; other shapes use
								' 2.8 radii plus the border.
								Select Case STemp.Shape.Value
									Case -999
										.WidthSymbol = PlotRenderer3.MeasureSymbolHeight(STemp, g)
									Case Else
										.WidthSymbol = STemp.Radius * 2.8 + STemp.BorderWidth
								End Select

								If DF1.Legend.SymbolLabels(j).ShowVertSpace Then .VerticalSpace = DF1.Legend.SymbolLabels(j).VerticalSpace
							End With

						Case Is = 3 : Dim cMaxHgt As Single
							If .Legend.Orientation = 1 Then
								cMaxHgt = .Legend.Entry(.Legend.EntryId).MaxHeight
							Else
								cMaxHgt = tp
							End If

							Dim cHortSymbol, cHortText, adjYOverride As Single, cVertSymbol, Verty As Integer
							' Top of the entry: legend top plus inner margin, title height,
							' spacing and the entry's vertical offset from pass 2.
							Verty = CInt(.Legend.Top + .Legend.MarginInside(2) + .Legend.THeightTitle + .Legend.SpacingBefore + .Legend.Entry(.Legend.EntryId).Vert)
							If .Legend.SymbolLabels(j).CustomTitle = 1 Then
								Dim cWidth As Single = .Legend.Entry(.Legend.EntryId).WidthEntry : Dim cHortTitle As Single = .Legend.Left + .Legend.MarginInside(0) + .Legend.Entry(.Legend.EntryId).HortSymbol
								PlotFormFactory.DrawTextLine(ts2, cWidth, H, cHortTitle, Verty, 1, g) : If .Legend.Orientation = 0 Then Verty = CInt(Verty + H)
							End If

							If .Legend.Orientation = 1 Then Verty = CInt(Verty + .Legend.Entry(.Legend.EntryId).MaxTitleHeight)

							cVertSymbol = CInt(Verty + HLText * 0.05) : cHortSymbol = .Legend.Left + .Legend.MarginInside(0) + .Legend.Entry(.Legend.EntryId).HortSymbol + .Legend.Entry(.Legend.EntryId).SymbolSpace / 2
							adjYOverride = CSng(Verty + cMaxHgt / 2.1) : cHortText = .Legend.Left + .Legend.MarginInside(0) + .Legend.Entry(.Legend.EntryId).HortText

							' Shorter text is centered in the row, e.g. row 20 and text 12 move it
							' down by 4.
							If HLText < cMaxHgt Then
								Dim offset As Single = Math.Abs(cMaxHgt - HLText) : cVertSymbol = CInt(cVertSymbol + offset * 0.5)
							End If
							' Shifts shorter text right by 15% of its height deficit against the
							' tallest label.
							If HLText < .Legend.MaxTHeight Then
								Dim adjx As Single = Math.Abs(.Legend.MaxTHeight - HLText) : cHortText = CSng(cHortText + adjx * 0.15)
							End If
							PlotFormFactory.DrawTextLine(ts, WLText, tp, cHortText, cVertSymbol, 1, g)
							AxisHelper.DrawSymbol(STemp, cHortSymbol, adjYOverride, g)
					End Select

					Select Case .Legend.VertSpacingType
						Case Is = 0
							Select Case cT
								Case Is = 1 : .Legend.VertPosition = CInt(.Legend.VertPosition + tp)
								Case Is = 2, 3 : .Legend.VertPosition = CInt(.Legend.VertPosition + .Legend.MaxBoxHeight)
							End Select

						Case Is = 1 : .Legend.VertPosition = CInt(.Legend.VertPosition + tp)
					End Select

					' The spacing before and after is added for every entry, whatever the pass or
					' spacing type.
					.Legend.VertPosition = .Legend.VertPosition + (.Legend.SpacingBefore + .Legend.SpacingAfter)

					If .Legend.Orientation = 0 Then
						If .Legend.SymbolLabels(j).ShowVertSpace Then .Legend.VertPosition = CInt(.Legend.VertPosition + .Legend.SymbolLabels(j).VerticalSpace)
					End If

					' Passes 1 and 2 raise MaxBoxHeight, which later passes read as the uniform
					' row height.
					Select Case cT
						Case Is = 3
						Case Is = 1 : If tp > .Legend.MaxBoxHeight Then .Legend.MaxBoxHeight = tp
						Case Is = 2 : .Legend.Entry(.Legend.EntryId).Height = .Legend.VertPosition - .Legend.Entry(.Legend.EntryId).Height
							If tp > .Legend.MaxBoxHeight Then .Legend.MaxBoxHeight = tp
					End Select
				End If
			Next j
		End With
	End Sub

End Module

End Namespace
