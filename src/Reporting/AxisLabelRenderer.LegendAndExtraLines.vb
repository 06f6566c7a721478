' Draws the probability-plot legend, its active and extra reference lines, and its extra symbols,
' and prepares the probability-axis parameters. Each drawing path follows the same pattern. A
' percentage strictly between 0 and 100 is passed through ScaledQuantile with the axis
' distribution and shape. The result goes through PlotFormFactory.UnscaleValue and is then mapped
' to pixels as value times slope plus intercept. InitializeAxis and SetNiceDataRange fill the same
' AxisParmsType fields that the drawing routines read.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing

Namespace Reporting
Partial Module AxisLabelRenderer
#Region "Probability Plot Module"
	Public Sub DrawLegend(ByVal PPP As ProbPlotType, ByRef gDraw As Graphics)
		Dim i, xLab As Integer

		xLab = 0

		With PPP.Legend
			' The left edge is kept in i and reused as the box's first x coordinate for both the
			' fill and the frame.
			i = .Left
			If .ShowLegend Then

				Dim x2, y2 As Integer

				x2 = .Left + .Width
				y2 = .Top + .Height

				'Fill Legend Box
				If .ShowFill Then
					' The fill is drawn before the frame, so the outline is painted on top of the
					' filled area.
					AxisHelper.FillRectangle(.Transparency, .Fill, i, x2, .Top, y2, gDraw)
				End If

				'Frame Legend Box
				If .ShowFrame Then
					AxisHelper.DrawBoxOutline(.Frame, i, x2, .Top, y2, gDraw)
				End If

				'Draw Entries
				LegendLayout.LayoutLegendTitles(3, PPP.Legend, gDraw)
				DrawLegendEntries(3, PPP, gDraw)
			End If
		End With
	End Sub

	''' <summary>
	''' Draws the legend sections in the sequence stored in EntryOrder. Codes 0 to 3 select group
	''' labels, fitted-line texts, line-group labels and extra-symbol labels, and any other code
	''' draws nothing.
	''' </summary>
	Public Sub DrawLegendEntries(ByVal iWhichAxis As Integer, ByRef PPP As ProbPlotType, ByRef gDraw As Graphics)
		Dim Row, j As Integer

		' EntryId is reset so that each pass over the legend starts counting from zero.
		PPP.Legend.EntryId = 0

		' The loop runs from 0 to NumEntryOrder inclusive, so EntryOrder must hold NumEntryOrder+1
		' items.
		For Row = 0 To PPP.Legend.NumEntryOrder
			j = PPP.Legend.EntryOrder(Row)
			Select Case j
				Case 0
					LegendLayout.DrawGroupLabels(iWhichAxis, PPP.PlotData.NumGroups, PPP.Symbols, PPP.Legend, gDraw)
				Case 1
					' The array spans 0 to NumTLab. Slots 1 to 4 get clones of the regression,
					' residual, confidence-indicator and connecting lines, and slot 0 stays unset.
					' NumTLab must therefore be at least 4.
					Dim tLine(PPP.Legend.NumTLab) As LegendStructures.LineType

					tLine(1) = CType(PPP.RegLine.Clone, LegendStructures.LineType)
					tLine(2) = CType(PPP.ResidLine.Clone, LegendStructures.LineType)
					tLine(3) = CType(PPP.ConfLineIndicator.Clone, LegendStructures.LineType)
					tLine(4) = CType(PPP.ConnLine.Clone, LegendStructures.LineType)
					LegendLayout.DrawSymbolLegendTexts(iWhichAxis, PPP.PlotData.NumGroups, tLine, PPP.Symbols, PPP.Legend, gDraw)
				Case 2
					LegendLayout.DrawLineGroupLabels(iWhichAxis, PPP.NumLines, PPP.Legend, PPP.ExtraLines, PPP.Line, gDraw)
				Case 3
					LegendLayout.DrawSymbolLabels(iWhichAxis, PPP.Legend, PPP.ExtraSymbols, gDraw)
			End Select
		Next Row
	End Sub

	''' <summary>
	''' Clips drawing to the plot rectangle and draws each active user line whose two ends are given
	''' as a value on the value axis and a percentage on the probability axis. The clip region that
	''' was in place on entry is restored afterward.
	''' </summary>
	Public Sub DrawActiveLines(ByVal NumLines As Integer, ByVal LineIn() As LegendStructures.ActiveLineStructure, ByVal MT As LegendStructures.MetaType, ByVal AxParms As LegendStructures.AxisParmsType, ByVal ProbParms As LegendStructures.AxisParmsType, ByRef gDraw As Graphics)
		Dim Val0 As Integer
		Dim gClipRect As RectangleF = gDraw.ClipBounds
		Dim PlotWid, PlotHgt As Single
		Dim PlotHgtMin As Single = SpecialFunctions.CountCombinations(MT.AxisLoc(0), MT.AxisLoc(1))
		Dim PlotHgtMax As Single = SpecialFunctions.Add(MT.AxisLoc(0), MT.AxisLoc(1))
		Dim PlotWidMin As Single = SpecialFunctions.CountCombinations(MT.AxisLoc(3), MT.AxisLoc(2))
		Dim PlotWidMax As Single = SpecialFunctions.Add(MT.AxisLoc(3), MT.AxisLoc(2))
		' Each extent is the max minus the min, plus one, so for example bounds 50 and 250 give
		' 201.
		PlotWid = SpecialFunctions.Add(PlotWidMax - PlotWidMin, 1.0F)
		PlotHgt = SpecialFunctions.Add(PlotHgtMax - PlotHgtMin, 1.0F)
		' The rectangle's x range comes from AxisLoc(0) and AxisLoc(1), and its y range comes from
		' AxisLoc(2) and AxisLoc(3).
		Dim gClip As New RectangleF(PlotHgtMin, PlotWidMin, PlotHgt, PlotWid)
		gDraw.SetClip(gClip)

		Dim LineNum As Integer
		Dim PlotWid1, PlotHgt1, PlotWid2, PlotHgt2 As Integer
		For LineNum = 1 To NumLines
			With LineIn(LineNum)
				If .Active Then
					' All four coordinate strings must be numeric, otherwise the line is skipped.
					If IsNumeric(.Y12) Then
						If IsNumeric(.Y22) Then
							If IsNumeric(.X12) Then
								If IsNumeric(.X22) Then
									Dim x11_, x21_, ProbVal1, ProbVal2 As Double
									Dim y11_, y21_, Val1, Val2 As Integer
									x11_ = PlotFormFactory.UnscaleValue((.Y12), AxParms.Scale, AxParms.LogBaseId)
									x21_ = PlotFormFactory.UnscaleValue((.Y22), AxParms.Scale, AxParms.LogBaseId)
									If Not (AnyMissing(x11_, x21_)) Then
										' The pixel row is value times slope plus intercept. For
										' example, with slope 2 and intercept 10, a value of 3
										' maps to 16.
										y11_ = CInt(x11_ * MT.Slope(MT.YAxisIndex) + MT.Intercept(MT.YAxisIndex))
										y21_ = CInt(x21_ * MT.Slope(MT.YAxisIndex) + MT.Intercept(MT.YAxisIndex))
										' Text that cannot be parsed yields -1.7E+308, which fails
										' the test below, so the line is skipped.
										ProbVal1 = SpecialFunctions.ParseValue(.X12, -1.7E+308)
										If ProbVal1 > 0 And ProbVal1 < 100 Then
											ProbVal1 = ScaledQuantile(ProbParms.ProbDistribution, ProbVal1, ProbParms.ProbShape)
											Val1 = CInt(PlotFormFactory.UnscaleValue((ProbVal1), ProbParms.Scale, ProbParms.LogBaseId) * MT.Slope(MT.XAxisIndex) + MT.Intercept(MT.XAxisIndex))
											ProbVal2 = SpecialFunctions.ParseValue(.X22, -1.7E+308)
											If ProbVal2 > 0 And ProbVal2 < 100 Then
												ProbVal2 = ScaledQuantile(ProbParms.ProbDistribution, ProbVal2, ProbParms.ProbShape)
												Val2 = CInt(PlotFormFactory.UnscaleValue((ProbVal2), ProbParms.Scale, ProbParms.LogBaseId) * MT.Slope(MT.XAxisIndex) + MT.Intercept(MT.XAxisIndex))
												' ClipSegment trims the segment to the plot bounds
												' and reports a case code in Val0. Codes 0, 1 and 2
												' each draw the trimmed segment, and any other code
												' draws nothing.
												PlotRenderer3.ClipSegment(Val1, y11_, Val2, y21_, CInt(PlotHgtMin), CInt(PlotWidMin), CInt(PlotHgtMax), CInt(PlotWidMax), Val0, PlotWid1, PlotWid2, PlotHgt1, PlotHgt2)
												Select Case Val0
													Case 0
														AxisHelper.DrawGroupedSegment(2, PlotWid1, PlotWid2, PlotHgt1, PlotHgt2, .Line, gDraw)
													Case 1
														AxisHelper.DrawGroupedSegment(2, PlotWid1, PlotWid2, PlotHgt1, PlotHgt2, .Line, gDraw)
													Case 2
														AxisHelper.DrawGroupedSegment(2, PlotWid1, PlotWid2, PlotHgt1, PlotHgt2, .Line, gDraw)
												End Select
											End If
										End If
									End If
								End If
							End If
						End If
					End If
				End If
			End With
		Next LineNum

		' Restoring the saved clip stops the plot-area clip from affecting anything drawn later.
		gDraw.SetClip(gClipRect)
	End Sub

	''' <summary>
	''' Finds the widest and tallest reference label by measuring each of the MajorCount labels in
	''' turn. Label.Text is left holding the last label measured, and a count of zero leaves both
	''' sizes at zero.
	''' </summary>
	Public Sub MeasureReferenceLabels(ByRef ProbParms As LegendStructures.AxisParmsType, ByVal RefLabels As LegendStructures.MetaRefNumbersType, ByRef gD As Graphics)
		Dim i As Integer
		Dim Temp1, Temp2 As Single
		ProbParms.Ref.LabHeight = 0.0#
		ProbParms.Ref.LabWidth = 0.0#
		For i = 1 To ProbParms.Ref.MajorCount
			ProbParms.Ref.Label.Text = ProbParms.Ref.RefLab(i)
			ChartRenderer2.MeasureTextLine(ProbParms.Ref.Label, Temp1, Temp2, gD)
			If ProbParms.Ref.LabWidth < Temp1 Then ProbParms.Ref.LabWidth = Temp1
			If ProbParms.Ref.LabHeight < Temp2 Then ProbParms.Ref.LabHeight = Temp2
		Next i
	End Sub

	''' <summary>
	''' Draws each active extra line whose direction equals iWhich. Direction 3 is a vertical line
	''' at a probability. Direction 5 is a horizontal line at a value that spans the probability
	''' axis. A line is drawn only if every endpoint falls within the axis locations, because no
	''' trimming is done.
	''' </summary>
	Public Sub DrawExtraLines(ByVal iWhich As Integer, ByVal MT As LegendStructures.MetaType, ByVal NumLines As Integer, ByVal Extra() As LegendStructures.ExtraLineStructure, ByVal EndsArray() As LegendStructures.LineAddEndsType, ByVal AxParms As LegendStructures.AxisParmsType, ByVal ProbParms As LegendStructures.AxisParmsType, ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByRef gDraw As Graphics)
		Dim i As Integer
		For i = 1 To NumLines
			With Extra(i)
				If (.Active <> 0) And (.LineDirection = iWhich) Then
					Select Case .LineDirection
						Case 3
							Dim x11_, x21_, ProbVal1 As Double
							Dim PlotHgtMin, PlotHgtMax, ProbVal2 As Integer
							x11_ = PlotFormFactory.UnscaleValue(AxParms.Ref.Minimum, AxParms.Scale, AxParms.LogBaseId)
							x21_ = PlotFormFactory.UnscaleValue(AxParms.Ref.Maximum, AxParms.Scale, AxParms.LogBaseId)
							If Not (AnyMissing(x11_, x21_)) Then
								PlotHgtMin = CInt(x11_ * MT.Slope(MT.YAxisIndex) + MT.Intercept(MT.YAxisIndex))
								PlotHgtMax = CInt(x21_ * MT.Slope(MT.YAxisIndex) + MT.Intercept(MT.YAxisIndex))
								' The vertical span is pulled inward at both ends by the extend
								' amounts and the line's own AddToStart and AddToEnd offsets.
								PlotHgtMin = PlotHgtMin + (MT.iExtend(2) + EndsArray(i).AddToStart)
								PlotHgtMax = PlotHgtMax - (MT.iExtend(3) + EndsArray(i).AddToEnd)
								ProbVal1 = .Value
								If ProbVal1 > 0 And ProbVal1 < 100 Then
									ProbVal1 = ScaledQuantile(ProbParms.ProbDistribution, ProbVal1, ProbParms.ProbShape)
									' ProbVal2 holds the pixel column of the line, not a
									' probability.
									ProbVal2 = CInt(PlotFormFactory.UnscaleValue((ProbVal1), ProbParms.Scale, ProbParms.LogBaseId) * MT.Slope(MT.XAxisIndex) + MT.Intercept(MT.XAxisIndex))
									If GeometryMath.IsInRange(PlotHgtMin, MT.AxisLoc(3), MT.AxisLoc(2)) Then
										If GeometryMath.IsInRange(PlotHgtMax, MT.AxisLoc(3), MT.AxisLoc(2)) Then
											If GeometryMath.IsInRange(ProbVal2, MT.AxisLoc(0), MT.AxisLoc(1)) Then
												AxisScaling.DrawLineWithSymbols(3, ProbVal2, PlotHgtMin, ProbVal2, PlotHgtMax, .Line, Symbols, gDraw)
											End If
										End If
									End If
								End If
							End If
						Case 5
							Dim x11_, x21_, y11_ As Double
							Dim PlotWidMin, PlotWidMax, Val0 As Integer
							y11_ = PlotFormFactory.UnscaleValue(.Value, AxParms.Scale, AxParms.LogBaseId)
							x11_ = PlotFormFactory.UnscaleValue((ProbParms.Ref.Minimum), ProbParms.Scale, ProbParms.LogBaseId)
							x21_ = PlotFormFactory.UnscaleValue((ProbParms.Ref.Maximum), ProbParms.Scale, ProbParms.LogBaseId)
							If Not (AnyMissing(y11_, x11_, x21_)) Then
								Val0 = CInt(y11_ * MT.Slope(MT.YAxisIndex) + MT.Intercept(MT.YAxisIndex))
								PlotWidMin = CInt(x11_ * MT.Slope(MT.XAxisIndex) + MT.Intercept(MT.XAxisIndex))
								PlotWidMax = CInt(x21_ * MT.Slope(MT.XAxisIndex) + MT.Intercept(MT.XAxisIndex))
								' The horizontal span is pushed outward at both ends, which is the
								' opposite of the inward trim used for vertical lines.
								PlotWidMin = PlotWidMin - (MT.iExtend(0) + EndsArray(i).AddToStart)
								PlotWidMax = PlotWidMax + (MT.iExtend(1) + EndsArray(i).AddToEnd)
								If GeometryMath.IsInRange(Val0, MT.AxisLoc(3), MT.AxisLoc(2)) Then
									If GeometryMath.IsInRange(PlotWidMin, MT.AxisLoc(0), MT.AxisLoc(1)) Then
										If GeometryMath.IsInRange(PlotWidMax, MT.AxisLoc(0), MT.AxisLoc(1)) Then
											AxisScaling.DrawLineWithSymbols(5, PlotWidMin, Val0, PlotWidMax, Val0, .Line, Symbols, gDraw)
										End If
									End If
								End If
							End If
					End Select
				End If
			End With
		Next i
	End Sub

	''' <summary>
	''' Places each extra symbol by turning its X percentage into a quantile on axis 2 and its Y
	''' value into a position on axis 0. Both coordinates go through LinearValue with that axis's
	''' intercept and slope.
	''' </summary>
	Public Sub DrawExtraSymbols(ByVal PPP As ProbPlotType, ByRef gDraw As Graphics)
		Dim i As Integer
		Dim Value1, Value2 As Double
		Dim Val1, Val2 As Integer
		With PPP
			For i = 1 To .ExtraSymbols.NumRefs
				' The product is nonzero only when both Active and Valid are nonzero.
				If (.ExtraSymbols.Ref(i).Active * .ExtraSymbols.Ref(i).Valid) <> 0 Then
					' Unparsable text gives 0 here, which fails the range test, so the symbol is
					' skipped.
					Value1 = PlotFormFactory.UnscaleValue(SpecialFunctions.ParseValue(.ExtraSymbols.Ref(i).LocationX, 0), .Axis(2).Scale, .Axis(2).LogBaseId)
					If (Value1 > 0 And Value1 < 100) Then
						Value1 = ScaledQuantile(.ProbParams.Distribution, Value1, .ProbParams.Shape)
						Value2 = PlotFormFactory.UnscaleValue(SpecialFunctions.ParseValue(.ExtraSymbols.Ref(i).LocationY, 0), .Axis(0).Scale, .Axis(0).LogBaseId)
						Val1 = CInt(ChartRenderer2.LinearValue(Value1, Value1, .Axis(2).Intercept, .Axis(2).Slope))
						Val2 = CInt(ChartRenderer2.LinearValue(Value2, Value2, .Axis(0).Intercept, .Axis(0).Slope))
						AxisHelper.DrawSymbol(.ExtraSymbols.Group(i), Val1, Val2, gDraw)
					End If
				End If
			Next i
		End With
	End Sub

	''' <summary>
	''' Converts percentage text to a quantile. Text that parses to -1.7E+308, or to a value at or
	''' below 0 or at or above 100, returns -1.7E+308. For example, "50" is passed to
	''' ScaledQuantile, while "0" and "100" both give -1.7E+308.
	''' </summary>
	Public Function ParseDistributionValue(ByVal Value As String, ByVal Dist As Integer, ByVal Shape As Double) As Double
		Dim z As Double
		NumberParser.ParseNumberOrDate(Value, z)
		If z = -1.7E+308 Then
			ParseDistributionValue = -1.7E+308
		ElseIf z <= 0 Then
			ParseDistributionValue = -1.7E+308
		ElseIf z >= 100 Then
			ParseDistributionValue = -1.7E+308
		Else
			ParseDistributionValue = ScaledQuantile(Dist, z, Shape)
		End If
	End Function

	''' <summary>
	''' Resets the counts from their input copies and turns the stored limit strings into quantiles.
	''' It must run before anything reads MaxPlot, MinPlot, MaxLine or MinLine.
	''' </summary>
	Public Sub InitializeAxis(ByVal WhichAxis As Integer, ByRef ProbParms As LegendStructures.AxisParmsType)
		ProbParms.WhichAxis = WhichAxis
		ProbParms.Ref.MajorCount = ProbParms.Ref.MajorCountIn
		ProbParms.Ref.MinorCount = ProbParms.Ref.MinorCountIn
		ProbParms.Ref.Type = 0
		ProbParms.Ref.MaxPlot = ParseDistributionValue(ProbParms.Ref.MaxHold, ProbParms.ProbDistribution, ProbParms.ProbShape)
		ProbParms.Ref.MinPlot = ParseDistributionValue(ProbParms.Ref.MinHold, ProbParms.ProbDistribution, ProbParms.ProbShape)

		ProbParms.Ref.MaxLine = ParseDistributionValue(ProbParms.Ref.MaxLineStr, ProbParms.ProbDistribution, ProbParms.ProbShape)

		ProbParms.Ref.MinLine = ParseDistributionValue(ProbParms.Ref.MinLineStr, ProbParms.ProbDistribution, ProbParms.ProbShape)
		ProbParms.Ref.MaxRefPt = -1.7e+308
		ProbParms.Ref.MinRefPt = -1.7e+308
	End Sub

	''' <summary>
	''' The lower data bound passes through DecimalScale and the upper bound through
	''' ReversePercentile. Both are then turned into quantiles using AxParms1's distribution, and
	''' AxParms2 receives copies of those results.
	''' </summary>
	Public Sub SetNiceDataRange(ByRef AxParms1 As LegendStructures.AxisParmsType, ByRef AxParms2 As LegendStructures.AxisParmsType, ByVal FirstX As Double, ByVal LastX As Double)
		Dim iTemp, FirstPoint As Double
		FirstPoint = DecimalScale(FirstX)
		AxParms1.Ref.DataMinNice = ScaledQuantile(AxParms1.ProbDistribution, FirstPoint, AxParms1.ProbShape)
		AxParms2.Ref.DataMinNice = AxParms1.Ref.DataMinNice

		iTemp = ReversePercentile(LastX)
		AxParms1.Ref.DataMaxNice = ScaledQuantile(AxParms1.ProbDistribution, iTemp, AxParms1.ProbShape)
		AxParms2.Ref.DataMaxNice = AxParms1.Ref.DataMaxNice
	End Sub
#End Region

End Module
End Namespace
