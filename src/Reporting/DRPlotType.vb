' Resets every plotting parameter of a data-ratio or regression verification plot to a fixed
' starting state, with a few choices driven by the sub-type number passed in. The sub-type is
' stored first, then the axis, label, legend, data and meta arrays are allocated or re-dimensioned
' before any of their elements are configured, since every later step indexes into them. The
' integer argument is tested directly against 19, 22, 32 and 33, while the axis scales are chosen
' from the stored enum value, so both views of the sub-type must agree. All state lives in the
' structure's own fields, and calling the method again rebuilds it from scratch.
Imports ZENDEZO

Namespace Reporting
Partial Module PlotTypes

	Partial Public Structure DRPlotType
		Implements ICloneable

		''' <summary>
		''' Precondition: inputPlotSubType must be a value that converts to Enums._PlotSubType,
		''' because it is cast and stored before the axis Select blocks read PlotSubType back.
		''' </summary>
		Friend Sub ApplyDefaults(ByVal inputPlotSubType As Integer, ByVal agreement As GroupSequentialModule.AgreementType)
			'     *********************************************************************************************************************************************************
			'     subroutine setdefaults
			'     This subroutine sets the default plotting parameters for data and regession verification plots

			Dim FillObj As LegendStructures.FillStructure
			Dim h As Integer, hj As Integer, i As Integer, j As Integer, k As Integer

			' Must run before the axis blocks, which branch on PlotSubType rather than on the raw
			' integer.
			PlotSubType = CType(inputPlotSubType, Enums._PlotSubType)

			'     Data Ratio & Regression Verification Plots

			CurveFitFlag = 2

			' Runs before any Axis element is touched below, and the code then configures indices
			' 0 through 3.
			PlotRenderer3.ResetAxisParams(3, Axis)

			' Upper bound 1 gives two entries each: index 0 is set up as a vertical dark red line
			' and index 1 as a horizontal dark blue line.
			ReDim GridLine1(1), GridLine2(1)

			Legend.InitializeMargins()
			Labs.AllocateArrays()

			PlotData.AllocateArrays()

			ReDim DataBar(3), DataLine(3), DataTick(3)

			Meta.AllocateArrays()

			' Default data window is one group of 20 points spanning 0 to 100 on both X and Y,
			' with non-integer values allowed.
			DataLimits.Version = 0
			DataLimits.NumGroups = 1
			DataLimits.NumPointsPerGroup = 20
			DataLimits.XMin = 0.0#
			DataLimits.XMax = 100.0#
			DataLimits.XIntsOnly = 0
			DataLimits.YMin = 0.0#
			DataLimits.YMax = 100.0#
			DataLimits.YIntsOnly = 0

			' Only sub-type 33 starts with Line45 hidden; every other value, including 32, shows
			' it.
			If (inputPlotSubType = 33) Then
				Line45.Active = 0
			Else
				Line45.Active = 1
			End If

			Line45.Txt = ""
			Line45.Line.Configure(Enums._ObjectNumType.One, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 17, 1, Color.Black)
			Line45.LineAddEnds.SetActive(1)

			Line45FillActive = 0
			Line45FillDirection = 3
			Line45FillTransparency = 80
			Line45Fill.Reset(Color.Black)

			' Builds a 53-entry ordering (indices 0 to 52) that is a permutation of 0 to 52.
			' Values 49 to 52 are slotted in at positions 21, 22, 39 and 40, and the runs around
			' them are shifted down. For example, k = 23 gets 21, k = 38 gets 36, k = 41 gets 37
			' and k = 52 gets 48, so each value appears exactly once.
			NumPaintListBoxOrder = 52
			ReDim PaintListBoxOrder(NumPaintListBoxOrder)
			For k = 0 To 20
				PaintListBoxOrder(k) = k
			Next k
			PaintListBoxOrder(21) = 49
			PaintListBoxOrder(22) = 50
			For k = 23 To 38
				PaintListBoxOrder(k) = (k - 2)
			Next k
			PaintListBoxOrder(39) = 51
			PaintListBoxOrder(40) = 52
			For k = 41 To 52
				PaintListBoxOrder(k) = (k - 4)
			Next k

			' Upper bound 1000 gives 1001 slots, indices 0 to 1000, for extra lines and their end
			' settings.
			ReDim ExtraLines(1000), ExtraLineAddEnds(1000)

			PlotData.DataWidth = 500
			PlotData.DataHeight = 500

			' Frame settings are prepared even though ShowBackgroundFrame is 0 below, so turning
			' the frame on later needs no further setup.
			PlotData.BackgroundFrame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 4, Color.Black)
			PlotData.BackgroundFrameAddEnds.SetActive(0)

			PlotData.BackgroundFill.Reset(Color.White)
			PlotData.InteriorFill.Reset(Color.White)

			PlotData.BackgroundTransparency = 0
			PlotData.InteriorTransparency = 0

			PlotData.ShowBackgroundFill = 1
			PlotData.ShowBackgroundFrame = 0
			PlotData.ShowInteriorFill = 1

			' Symbols take their format per group from multiple sources, while ExtraSymbols use a
			' single red format.
			Symbols.Configure(1, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, 0, Color.White, 100.0#, 1, 140, 80)
			ExtraSymbols.Configure(1, Enums._ObjectNumType.One, CType(0, Enums._ObjectFormatSource), 1, Color.Red, 100.0#, 1, 140, 80)

			' NumSyms sets the size of the legend group order and group label arrays further down,
			' so it must be assigned before them.
			NumSyms = GlobalSettings.DefaultStartIndex

			Symbols.ShowSymbols = 1

			DataLabel.Active = 0
			DataLabelPosition = 4

			DataLabel.InitPlainText8(0, "")

			' Margin(1) gets 30 while the other three sides get 12.
			PlotData.Margin(2) = 12
			PlotData.Margin(3) = 12
			PlotData.Margin(0) = 12
			PlotData.Margin(1) = 30

			DataLabel.ApplyLayoutPreset(14)
			DataLabelOverrideColor = 0
			DataLabelOverrideSize = 0

			' Both titles are initialised and then passed to LabelSetup.ApplyDefaultTitles, which
			' runs after the presets so its values come last.
			Labs.Title1(2).InitNormalText11(1, "???????????")
			Labs.Title1(2).ApplyLayoutPreset(2)

			Labs.Title2(2).InitNormalText11(1, "???????????")
			Labs.Title2(2).ApplyLayoutPreset(2)
			Labs.Title2(2).Font.Size = 9

			LabelSetup.ApplyDefaultTitles(Labs)

			' The legend is active but flagged to show only when there is more than one group.
			Legend.Active = 1
			Legend.ActiveOnlyIfMultiGroups = 1
			Legend.NumColumns = 0
			Legend.EntryDirection = 0

			' Upper bound 3 gives four entries, and EntryOrder is set to the identity order 0, 1,
			' 2, 3.
			Legend.NumEntryOrder = 3
			ReDim Legend.EntryOrder(Legend.NumEntryOrder)
			For h = 0 To Legend.NumEntryOrder
				Legend.EntryOrder(h) = h
			Next h

			Legend.Fill.Reset(Color.White)
			Legend.Frame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, Color.Black)
			Legend.FrameAddEnds.SetActive(0)

			Legend.Label.InitNormalText10(1, "??????????????")
			Legend.Label.ApplyLayoutPreset(5)

			Legend.Label2.InitNormalText10(0, "Label 2")
			Legend.Label2.ApplyLayoutPreset(5)

			' Frame, fill and legend text are configured above, but ShowFill and ShowFrame are
			' left at 0 here.
			Legend.ShiftH = 0
			Legend.ShiftV = 0
			Legend.Width = 200
			Legend.Height = 200

			Legend.Inside = 0
			Legend.ShowFill = 0
			Legend.ShowFrame = 0
			Legend.ShowGroups = 1
			Legend.MarginInsideBetweenColumns = 10
			Legend.MarginInsideBetweenSymText = 7
			Legend.MarginInside(3) = 10
			Legend.MarginInside(0) = 10
			Legend.MarginInside(1) = 10
			Legend.MarginInside(2) = 10
			Legend.Margin(3) = 20
			Legend.Margin(0) = 20
			Legend.Margin(1) = 20
			Legend.Margin(2) = 20

			Legend.SpacingAfter = 0
			Legend.SpacingBefore = 5

			Legend.Order = 0
			Legend.Position = 10
			Legend.Inside = 0

			Legend.Transparency = 0

			Legend.GLabColorSource = 0
			' GroupOrder is filled from index 1, so element 0 stays 0. With NumSyms = 3 the array
			' is 0, 1, 2, 3. With NumSyms = 0 only element 0 exists and the loop does not run.
			ReDim Legend.GroupOrder(NumSyms)
			For i = 1 To NumSyms
				Legend.GroupOrder(i) = i
			Next i

			Legend.NumGLab = NumSyms
			ReDim Legend.GroupLabels(Legend.NumGLab)
			' Unlike GroupOrder, this loop starts at 0, so label 0 is set up even when NumSyms is
			' 0.
			For j = 0 To Legend.NumGLab
				PlotRenderer3.ConfigureLegendGroup(1, j, Legend.GroupLabels(j))
			Next j

			Legend.GLabUseActualSymSize = 1
			Legend.VertSpacingType = 1

			Legend.GLabSymDisplayType = 0
			Legend.TLabColorSource = 0
			Legend.TLabWidthSource = 0

			' Upper bound 19 gives 20 text labels. Entries 1 to 19 receive fixed captions below,
			' and entry 0 only gets the ConfigureLegendGroup setup.
			Legend.NumTLab = 19
			ReDim Legend.TextLabels(Legend.NumTLab)
			For k = 0 To Legend.NumTLab
				PlotRenderer3.ConfigureLegendGroup(2, k, Legend.TextLabels(k))
			Next k

			Legend.VLabColorSource = 0
			Legend.VLabWidthSource = 0

			' NumVLab and NumSLab of 1 each give two entries, indices 0 and 1.
			Legend.NumVLab = 1
			ReDim Legend.ValueLabels2(Legend.NumVLab)
			For hj = 0 To Legend.NumVLab
				PlotRenderer3.ConfigureLegendGroup(3, hj, Legend.ValueLabels2(hj))
			Next hj

			Legend.SLabColorSource = 0
			Legend.SLabUseActualSymSize = 1
			Legend.SLabDisplayAsSquares = 0

			Legend.NumSLab = 1
			ReDim Legend.SymbolLabels(Legend.NumSLab)
			For i = 0 To Legend.NumSLab
				PlotRenderer3.ConfigureLegendGroup(4, i, Legend.SymbolLabels(i))
			Next i

			' Sub-types 32 and 33 caption legend text label 1 as "Linear Regression"; every other
			' sub-type uses "Regression Line".
			If inputPlotSubType = 32 Or inputPlotSubType = 33 Then
				Legend.TextLabels(1).TxT.Text = "Linear Regression"
			Else
				Legend.TextLabels(1).TxT.Text = "Regression Line"
			End If

			Legend.TextLabels(2).TxT.Text = "Line of Agreement"
			Legend.TextLabels(3).TxT.Text = "Offset Line"
			Legend.TextLabels(4).TxT.Text = "Slope Line"
			Legend.TextLabels(5).TxT.Text = "Linear Regression Line"
			Legend.TextLabels(6).TxT.Text = "Robust Regression Line"
			Legend.TextLabels(7).TxT.Text = "Orthogonal Regression Line"
			Legend.TextLabels(8).TxT.Text = "Polynomial"
			Legend.TextLabels(9).TxT.Text = "95% C.I. for Individuals"
			Legend.TextLabels(10).TxT.Text = "95% Confidence Band"
			Legend.TextLabels(11).TxT.Text = "Loess"
			Legend.TextLabels(12).TxT.Text = "Spline"
			Legend.TextLabels(13).TxT.Text = "Median Smooth"
			Legend.TextLabels(14).TxT.Text = "Connecting Line"
			Legend.TextLabels(15).TxT.Text = "Deming Regression"
			Legend.TextLabels(16).TxT.Text = "Conf. Interval of Mean"
			Legend.TextLabels(17).TxT.Text = "Conf. Interval of Best Fit"
			Legend.TextLabels(18).TxT.Text = "95% Conf. Ellipse"
			Legend.TextLabels(19).TxT.Text = "Mean & Limits of Agreement"

			' The Line array has indices 0 and 1, but the loop starts at 1, so Line(0) is left as
			' ReDim created it.
			NumLines = 1
			ReDim Line(NumLines)

			For i = 1 To NumLines
				Line(i).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
			Next i

			' Data bars start off on all four axes.
			Axis(0).DataBar.Active = 0
			Axis(1).DataBar.Active = 0
			Axis(2).DataBar.Active = 0
			Axis(3).DataBar.Active = 0

			' All four data lines start inactive. Entries 0 and 1 pass 0 as the third Configure
			' argument and entries 2 and 3 pass 1; otherwise they are identical.
			With DataLine(0)
				.Active = 0
				.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
				.LineAddEnds.SetActive(0)
			End With

			With DataLine(1)
				.Active = 0
				.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
				.LineAddEnds.SetActive(0)
			End With

			With DataLine(2)
				.Active = 0
				.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
				.LineAddEnds.SetActive(0)
			End With

			With DataLine(3)
				.Active = 0
				.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
				.LineAddEnds.SetActive(0)
			End With

			' i temporarily holds black as an ARGB integer for the four SetValues calls; it is
			' reused as a loop counter later. The four bars differ only in fill colour: blue, red,
			' green and yellow.
			With FillObj
				i = Color.Black.ToArgb

				.Reset(Color.Blue)
				DataBar(0).SetValues(0, i, 0, 2, 1, FillObj, 0, 2, 10)

				.Reset(Color.Red)
				DataBar(1).SetValues(0, i, 0, 2, 1, FillObj, 0, 2, 10)

				.Reset(Color.Green)
				DataBar(2).SetValues(0, i, 0, 2, 1, FillObj, 0, 2, 10)

				.Reset(Color.Yellow)
				DataBar(3).SetValues(0, i, 0, 2, 1, FillObj, 0, 2, 10)
			End With

			'     GridLine1(1) is always turned off
			GridLine1(1).Active = 0
			GridLine1(1).Txt = ""
			GridLine1(1).Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
			GridLine1(1).LineAddEnds.SetActive(1)

			GridLine2(1).Active = 0
			GridLine2(1).Txt = ""
			GridLine2(1).Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
			GridLine2(1).LineAddEnds.SetActive(1)

			GridLine1(0).Active = 0
			GridLine1(0).Txt = ""
			GridLine1(0).Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.DarkRed)
			GridLine1(0).LineAddEnds.SetActive(1)

			GridLine2(0).Active = 0
			GridLine2(0).Txt = ""
			GridLine2(0).Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.DarkRed)
			GridLine2(0).LineAddEnds.SetActive(1)

			' NoInt is cleared alongside the regression line settings that follow.
			NoInt = 0

			' Among the fit and band lines, only DemingRegLine is active for every sub-type;
			' DemingCLMeanLine is active unless the sub-type is 32 or 33, and the rest start off.
			DemingRegLine.Active = 1
			DemingRegLine.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
			DemingRegLine.LineAddEnds.SetActive(0)
			DemingRegLine.Option1 = 0

			DemingResidLine.Active = 0
			DemingResidLine.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
			DemingResidLine.LineAddEnds.SetActive(1)

			' Sub-types 32 and 33 turn off both this line and DemingCLMeanFill below, so the two
			' stay in step.
			If inputPlotSubType = 33 Or inputPlotSubType = 32 Then
				DemingCLMeanLine.Active = 0
			Else
				DemingCLMeanLine.Active = 1
			End If
			DemingCLMeanLine.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
			DemingCLMeanLine.LineAddEnds.SetActive(0)
			' Curve-type objects sample 200 points, except Loess, which uses 100; each interval
			' object uses Alpha 0.05.
			DemingCLMeanLine.NumCalcs = 200
			DemingCLMeanLine.Alpha = 0.05

			RegLine.Active = 0
			RegLine.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			RegLine.LineAddEnds.SetActive(0)
			RegLine.Option1 = 0

			RobRegM.Active = 0
			RobRegM.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			RobRegM.LineAddEnds.SetActive(0)
			RobRegM.Option1 = 0

			RobRegQ.Active = 0
			RobRegQ.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			RobRegQ.LineAddEnds.SetActive(0)
			RobRegQ.Option1 = 0

			LinRegXY.Active = 0
			LinRegXY.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Blue)
			LinRegXY.LineAddEnds.SetActive(0)
			LinRegXY.Option1 = 0

			OrthReg.Active = 0
			OrthReg.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.DarkGreen)
			OrthReg.LineAddEnds.SetActive(0)
			OrthReg.Option1 = 0

			Poly.Active = 0
			Poly.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			Poly.LineAddEnds.SetActive(0)
			Poly.NumCalcs = 200
			Poly.Option1 = 2

			CLInd.Active = 0
			CLInd.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			CLInd.LineAddEnds.SetActive(0)
			CLInd.NumCalcs = 200
			CLInd.Alpha = 0.05

			CLMean.Active = 0
			CLMean.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			CLMean.LineAddEnds.SetActive(0)
			CLMean.NumCalcs = 200
			CLMean.Alpha = 0.05

			ConBand.Active = 0
			ConBand.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Gray)
			ConBand.LineAddEnds.SetActive(0)
			ConBand.NumCalcs = 200
			ConBand.Alpha = 0.05

			ProbEllipse.Active = 0
			ProbEllipse.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Green)
			ProbEllipse.LineAddEnds.SetActive(0)
			ProbEllipse.NumCalcs = 200
			ProbEllipse.Alpha = 0.05

			' The individual-interval fill starts on only for sub-type 19.
			Select Case inputPlotSubType
				Case 19
					CLIndFill.Active = CType(Enums._YesNo.Yes, Enums._YesNo)
				Case Else
					CLIndFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			End Select
			' Every fill is initialised with yellow and 80 after its Active flag is set; only the
			' Deming fills use the Group format source.
			CLIndFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			DemingRegFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			DemingRegFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)

			If inputPlotSubType = 33 Or inputPlotSubType = 32 Then
				DemingCLMeanFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			Else
				DemingCLMeanFill.Active = CType(Enums._YesNo.Yes, Enums._YesNo)
			End If
			DemingCLMeanFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)

			CLMeanFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			CLMeanFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			ConBandFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			ConBandFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			ProbEllipseFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			ProbEllipseFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			RegFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			RegFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			PolyFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			PolyFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			LoessFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			LoessFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			SplineFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			SplineFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			MedSmoothFill.Active = CType(Enums._YesNo.No, Enums._YesNo)
			MedSmoothFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			' The connecting-line fill starts on only for sub-type 22.
			Select Case inputPlotSubType
				Case 22
					ConnFill.Active = Enums._YesNo.Yes
				Case Else
					ConnFill.Active = Enums._YesNo.No
			End Select

			ConnFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, Color.Yellow, 80)

			' Loess is the only smoother given three options, and it samples 100 points rather
			' than 200.
			Loess.Active = 0
			Loess.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			Loess.LineAddEnds.SetActive(0)
			Loess.NumCalcs = 100
			Loess.Option1 = 40
			Loess.Option2 = 1
			Loess.Option3 = 0

			MedSmooth.Active = 0
			MedSmooth.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			MedSmooth.LineAddEnds.SetActive(0)
			MedSmooth.NumCalcs = 200
			MedSmooth.Option1 = 5

			Spline.Active = 0
			Spline.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			Spline.LineAddEnds.SetActive(0)
			Spline.NumCalcs = 200
			Spline.Option1 = 0

			ConnLine.Active = 0
			ConnLine.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
			ConnLine.LineAddEnds.SetActive(0)
			ConnLine.Option1 = 1

			MeanLineVert.Active = 0
			MeanLineVert.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 0, 0, 0, 1, 1, Color.Black)
			MeanLineVert.LineAddEnds.SetActive(0)

			MeanLineHort.Active = 0
			MeanLineHort.Line.Configure(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 1, 0, 0, 1, 1, Color.Black)
			MeanLineHort.LineAddEnds.SetActive(0)

			' Writes indices 0 to 3 of the Meta arrays, which relies on Meta.AllocateArrays having
			' run earlier in this method.
			Meta.iExtend(0) = 0
			Meta.iExtend(1) = 0
			Meta.iExtendActive(0) = 1
			Meta.iExtendActive(1) = 1

			Meta.iExtend(2) = 0
			Meta.iExtend(3) = 0
			Meta.iExtendActive(2) = 1
			Meta.iExtendActive(3) = 1

			' Ticks 0 and 1 use a single base format and ticks 2 and 3 use the Group format
			' source; otherwise all four are the same.
			With DataTick(0)
				.Configure(0, Enums._ObjectFormatSource.SingleBase, 1, 4, 0, Color.Black)
			End With

			With DataTick(1)
				.Configure(0, Enums._ObjectFormatSource.SingleBase, 1, 4, 0, Color.Black)
			End With

			With DataTick(2)
				.Configure(0, Enums._ObjectFormatSource.Group, 1, 4, 0, Color.Black)
			End With

			With DataTick(3)
				.Configure(0, Enums._ObjectFormatSource.Group, 1, 4, 0, Color.Black)
			End With

			'XAxis
			With Axis(0)
				' The bottom X axis is active with major ticks enabled, and its first TickMajor
				' argument of 1 matches the active flag.
				.Active = 1

				.CrossesAxis = ""

				.TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

				' The X axes switch to Scale 2 and LogFormat 1 only for VIF. For RidgeReg they
				' keep Scale 1, while the Y axes below switch; LogBaseId is 8 in every branch.
				Select Case PlotSubType
					Case Enums._PlotSubType.VIF
						.Scale = 2 'Ridge Regression
						.LogBaseId = 8
						.LogFormat = 1
					Case Else
						.Scale = 1
						.LogBaseId = 8
						.LogFormat = 0
				End Select

				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 1
			End With

			'XAxisV (Top Axis) starts inactive
			With Axis(1)
				' The first arguments of TickMajor and of the label set-up follow each axis's
				' Active flag: 1 for axes 0 and 3, 0 for axes 1 and 2.
				.Active = 0

				.CrossesAxis = ""

				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

				Select Case PlotSubType
					Case Enums._PlotSubType.VIF
						.Scale = 2 'Ridge Regression
						.LogBaseId = 8
						.LogFormat = 1
					Case Else
						.Scale = 1
						.LogBaseId = 8
						.LogFormat = 0
				End Select

				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With

			'YAxis
			With Axis(2)
				.Active = 0

				.CrossesAxis = ""

				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

				' Worked case: with PlotSubType = RidgeReg, Axis(2) and Axis(3) get Scale 2 and
				' LogFormat 1, while Axis(0) and Axis(1) keep Scale 1 and LogFormat 0.
				Select Case PlotSubType
					Case Enums._PlotSubType.VIF, Enums._PlotSubType.RidgeReg
						.Scale = 2 'Ridge Regression
						.LogBaseId = 8
						.LogFormat = 1
					Case Else
						.Scale = 1
						.LogBaseId = 8
						.LogFormat = 0
				End Select

				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)

				.Line.Active = 0
			End With

			'YAxisV (Right Axis)
			With Axis(3)
				.Active = 1

				.CrossesAxis = ""

				.TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)

				Select Case PlotSubType
					Case Enums._PlotSubType.VIF, Enums._PlotSubType.RidgeReg
						.Scale = 2 'Ridge Regression
						.LogBaseId = 8
						.LogFormat = 1
					Case Else
						.Scale = 1
						.LogBaseId = 8
						.LogFormat = 0
				End Select

				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 1
			End With

			' Each axis label gets its own layout preset after its text is set; both Y-side labels
			' share preset 9.
			Axis(0).Label.InitNormalText11(1, "?????XXXXXX")
			Axis(0).Label.ApplyLayoutPreset(6)

			Axis(1).Label.InitNormalText11(0, "?????XXXXXX")
			Axis(1).Label.ApplyLayoutPreset(7)

			Axis(2).Label.InitNormalText11(0, "YAxisXXXXXXX")
			Axis(2).Label.ApplyLayoutPreset(9)

			Axis(3).Label.InitNormalText11(1, "YAxisXXXXXXX")
			Axis(3).Label.ApplyLayoutPreset(9)

			' Major and minor counts are 5 with a major unit of 10. NumRefs = 0 still leaves
			' one-element RefValue and RefLab arrays, whose slot 0 is cleared.
			With Axis(0).Ref
				.Active = 1
				.MajorType = 0
				.MajorCountIn = 5
				.MajorUnitIn = 10.0#
				.MajorUnitType = 1
				.MajorList = ""

				.MinorType = 0
				.MinorCountIn = 5
				.MinorList = ""
				.ExtendMinorTicks = 1

				.MinHold = ""
				.MaxHold = ""
				.MaxLineStr = ""
				.MaxRefPtStr = ""
				.MinLineStr = ""
				.MinRefPtStr = ""

				.Label.InitNormalText10(1, "")
				.Label.ApplyLayoutPreset(11)

				.Format.SetDefaults(0)
				.Characters = 8

				.NumRefs = 0
				ReDim .RefValue(.NumRefs)
				ReDim .RefLab(.NumRefs)
				.RefValue(0) = 0.0#
				.RefLab(0) = ""
			End With

			With Axis(1)
				' Axis(1) takes its reference settings from Axis(0) through Clone, so Axis(0).Ref
				' must be fully set up first. The copy then gets zero horizontal alignment and is
				' switched off along with its label.
				.Ref = Axis(0).Ref.Clone
				.Ref.Label.HortAlign(0) = 0
				.Ref.Label.HortAlign(1) = 0

				.Ref.Active = 0
				.Ref.Label.Active = 0
			End With

			' Mirrors the Axis(0) reference set-up apart from label preset 12. MajorList is not
			' assigned here, so it keeps whatever value it already had.
			With Axis(3).Ref
				.Active = 1
				.MajorType = 0
				.MajorCountIn = 5
				.MajorUnitIn = 10.0#
				.MajorUnitType = 1

				.MinorType = 0
				.MinorCountIn = 5
				.MinorList = ""
				.ExtendMinorTicks = 1

				.MinHold = ""
				.MaxHold = ""
				.MaxLineStr = ""
				.MaxRefPtStr = ""
				.MinLineStr = ""
				.MinRefPtStr = ""

				.Label.InitNormalText10(1, "")
				.Label.ApplyLayoutPreset(12)

				.Format.SetDefaults(0)
				.Characters = 8

				.NumRefs = 0
				ReDim .RefValue(.NumRefs)
				ReDim .RefLab(.NumRefs)
				.RefValue(0) = 0.0#
				.RefLab(0) = ""
			End With

			With Axis(2)
				' Axis(2) takes its reference settings from Axis(3) through Clone, then switches
				' them and their label off.
				.Ref = Axis(3).Ref.Clone
				.Ref.Active = 0
				.Ref.Label.Active = 0
			End With

			' Grid preset 0 goes to both X-side axes and preset 1 to both Y-side axes.
			Axis(0).GridMajor.ApplyPreset(0)
			Axis(0).GridMinor.ApplyPreset(0)
			Axis(1).GridMajor.ApplyPreset(0)
			Axis(1).GridMinor.ApplyPreset(0)

			Axis(2).GridMajor.ApplyPreset(1)
			Axis(2).GridMinor.ApplyPreset(1)
			Axis(3).GridMajor.ApplyPreset(1)
			Axis(3).GridMinor.ApplyPreset(1)

			' The sunflower overlay starts off, with a 10 by 10 bin grid.
			SunFlower.Active = 0
			SunFlower.NumXBins = 10
			SunFlower.NumYBins = 10
			SunFlower.NumZBins = 90
			SunFlower.MaxPetals = 40

			SunFlower.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, Color.Gray)
			SunFlower.LineAddEnds.SetActive(1)

			' Each border plot type is on for the horizontal side and off for the vertical side.
			BorderBoxHort.SetActive(1)
			BorderBoxVert.SetActive(0)
			BorderDotHort.SetActive(1)
			BorderDotVert.SetActive(0)
			BorderDTraceHort.SetActive(1)
			BorderDTraceVert.SetActive(0)
			BorderHistoHort.SetActive(1)
			BorderHistoVert.SetActive(0)

			' Both border order arrays have four entries set to the identity order 0 to 3.
			ReDim BorderOrderHort(3)
			For hj = 0 To 3
				BorderOrderHort(hj) = hj
			Next hj

			ReDim BorderOrderVert(3)
			For hj = 0 To 3
				BorderOrderVert(hj) = hj
			Next hj

			' RegLine.Option1 is set to 0 as the last step, so it holds 0 when the method returns.
			RegLine.Option1 = 0

		End Sub
	End Structure
End Module
End Namespace
