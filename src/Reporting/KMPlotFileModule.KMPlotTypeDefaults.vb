' Resets one plot description to a fixed starting state. It covers the plot lines, reference
' labels, censor and data symbols, layout, titles, legend, grid lines and four axes, and it
' rebuilds the arrays it fills. ApplyPlotType runs before any branch that reads Has1Group,
' NumPlotLinesDisplayed or PlotType. General settings are written first. A block keyed on PlotType
' then overwrites some of them, and a block keyed on Has1Group follows. The at-risk table defaults
' are applied last.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module KMPlotFileModule
	Partial Friend Structure KMPlotType
		Implements ICloneable
		''' <summary>
		''' Rebuilds every field it touches instead of adjusting them, and its ReDim calls have no
		''' Preserve, so earlier array contents are dropped. Because KMPlotType is a Structure, call
		''' this on the stored variable itself. Calling it on a copy, such as one returned by a
		''' property, changes only that copy.
		''' </summary>
		Friend Sub ApplyDefaults()
			Version = 2020

			' NumGroupLines is later passed to Legend.defaults and AtRiskTable.Defaults, so it has
			' to be set before those calls.
			NumGroupLines = GlobalSettings.DefaultStartIndex

			ApplyPlotType()

			' ReDim PlotLines(2) makes indices 0 to 2, and only entries 1 and 2 are configured
			' below. Entry 0 keeps the default values of a new array element.
			ReDim PlotLines(2)

			Dim i As Integer

			With PlotLines(1)
				' With more than one group, the first line takes red and the Group format source.
				' With a single group, it takes blue and SingleBase for its line, shade and
				' confidence line alike.
				If Not Has1Group Then
					.PlotLine.Active = 1
					.PlotLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Multiple, 2, 0, 0, 1, 1, Color.Red)
					.PlotLine.LineAddEnds.SetActive(0)

					.PlotLineShade.Active = _YesNo.No
					.PlotLineShade.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Red, 80)

					.CLLine.Active = 0
					.CLLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 2, 1, Color.Red)
					.CLLine.LineAddEnds.SetActive(0)

					.CLShade.Active = _YesNo.No
					.CLShade.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Red, 80)
				Else
					.PlotLine.Active = 1
					.PlotLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Blue)
					.PlotLine.LineAddEnds.SetActive(0)

					.PlotLineShade.Active = _YesNo.No
					.PlotLineShade.Initialize(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, Color.Blue, 80)

					.CLLine.Active = 0
					.CLLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 2, 1, Color.Blue)
					.CLLine.LineAddEnds.SetActive(0)

					.CLShade.Active = _YesNo.No
					.CLShade.Initialize(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, Color.Blue, 80)
				End If
			End With
			With PlotLines(2)
				' The second plot line starts visible only when exactly two lines are displayed.
				' The ConfidenceBand, ShadingElement and HighlightElement cases switch it off
				' again further down.
				If NumPlotLinesDisplayed = 2 Then
					.PlotLine.Active = 1
				Else
					.PlotLine.Active = 0
				End If
				.PlotLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Red)
				.PlotLine.LineAddEnds.SetActive(0)

				.PlotLineShade.Active = _YesNo.No
				.PlotLineShade.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Red, 80)

				.CLLine.Active = 0
				.CLLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 2, 1, Color.Red)
				.CLLine.LineAddEnds.SetActive(0)

				.CLShade.Active = _YesNo.No
				.CLShade.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Red, 80)
			End With

			With YRefValsLine
				.Active = 0
				' CStr follows the current culture, so this text is "0.5" or "0,5" depending on
				' the machine's decimal separator.
				.Txt = CStr(0.5)
				.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 2, 1, Color.Black)
				.LineAddEnds.SetActive(0)
			End With
			With YRefValsLabs
				.Active = _YesNo.Yes
				.Format.SetDefaults(XNumFormat)
				' With NumRefVals = 100, the ReDim creates 101 slots (0 to 100), and the inclusive
				' loop initialises every one of them.
				.NumRefVals = 100
				ReDim .RefVals(.NumRefVals)
				For i = 0 To .NumRefVals
					.RefVals(i).RefValTxt.InitPlainText8(1, "")
					.RefVals(i).RefValTxt.ApplyLayoutPreset(1)
				Next i
			End With

			With XRefValsLine
				.Active = 0
				.Txt = ""
				.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.SingleBase, 2, 0, 0, 2, 1, Color.Black)
				.LineAddEnds.SetActive(0)
			End With
			With XRefValsLabs
				.Active = _YesNo.Yes
				.Format.SetDefaults(YNumFormat)
				' Same sizing as the Y labels: 101 slots, each given empty plain text and layout
				' preset 1.
				.NumRefVals = 100
				ReDim .RefVals(.NumRefVals)
				For i = 0 To .NumRefVals
					.RefVals(i).RefValTxt.InitPlainText8(1, "")
					.RefVals(i).RefValTxt.ApplyLayoutPreset(1)
				Next i
			End With

			CensorTick.Configure(0, _ObjectFormatSource.Group, 1, 4, 2, Color.Black)
			CensorTick.FillSource = _ObjectFormatSource.Group
			CensorSymShift = 0

			CensorSymbols.Defaults(0, _ObjectNumType.Group, _ObjectFormatSource.Group, 0, Color.Red, 100.0, 0, 140, 80)
			DataSymShift = 0
			' Data symbol defaults by case: several groups get per-group symbols at size 100.0. A
			' single group gets one symbol set at 50.0 when SmallDataSyms is set and at 100.0
			' otherwise.
			If Not Has1Group Then
				DataSymbols.Defaults(0, _ObjectNumType.Group, _ObjectFormatSource.Group, 0, Color.White, 100.0, 0, 140, 80)
			ElseIf SmallDataSyms Then
				DataSymbols.Defaults(0, _ObjectNumType.One, _ObjectFormatSource.Multiple, 0, Color.White, 50.0, 0, 140, 80)
			Else
				DataSymbols.Defaults(0, _ObjectNumType.One, _ObjectFormatSource.Multiple, 0, Color.White, 100.0, 0, 140, 80)
			End If

			If HasRefLineSingle Then RefLineSingle.Active = 1 Else RefLineSingle.Active = 0
			RefLineSingle.Txt = ""
			' The Background data type gets a diagonal line of width 3 without end adornments.
			' Every other type gets a horizontal line of width 1 with end adornments on.
			If DataType = DataKind.Background Then
				RefLineSingle.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 3, Color.Black)
				RefLineSingle.LineAddEnds.SetActive(0)
			Else
				RefLineSingle.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.Black)
				RefLineSingle.LineAddEnds.SetActive(1)
			End If

			PlotRenderer3.ResetAxisParams(3, Axis)
			' Both grid-line arrays hold indices 0 and 1. Further down, index 1 is set up as a
			' horizontal dark-blue line and index 0 as a vertical dark-red line.
			ReDim GridLine1(1)
			ReDim GridLine2(1)

			'Labs
			Labs.Initialize()

			' Layout arrays on PD and Meta's arrays are allocated here, before PD's size and
			' margins and the Meta.iExtend entries are written further down.
			InitializeLayoutArrays(PD)
			Meta.AllocateArrays()

			' Ex.NumGroups is 1 or 2, following the same Has1Group test used for the plot lines
			' and data symbols.
			If Has1Group Then
				Ex.NumGroups = 1
			Else
				Ex.NumGroups = 2
			End If
			Ex.Custom = 0
			' NegativeMaxDoubleLimit serves as the "no bound" marker. A bound equal to it is
			' replaced by a fixed fallback, giving 0 to 10 on Y and 0 to 50 on X. For example, an
			' unset DataBounds.YMax gives Ex.YMax = 10.
			If DataBounds.YMax <> GlobalSettings.NegativeMaxDoubleLimit Then Ex.YMax = DataBounds.YMax Else Ex.YMax = 10
			If DataBounds.YMin <> GlobalSettings.NegativeMaxDoubleLimit Then Ex.YMin = DataBounds.YMin Else Ex.YMin = 0
			If DataBounds.XMax <> GlobalSettings.NegativeMaxDoubleLimit Then Ex.XMax = DataBounds.XMax Else Ex.XMax = 50
			If DataBounds.XMin <> GlobalSettings.NegativeMaxDoubleLimit Then Ex.XMin = DataBounds.XMin Else Ex.XMin = 0

			' Order becomes the identity sequence 0 to 27 (28 entries), and ComputeSubOrder is
			' called only after it is filled.
			NumOrder = 27
			ReDim Order(NumOrder)
			For i = 0 To NumOrder
				Order(i) = i
			Next i

			ComputeSubOrder()

			' Each of the two arrays gets 1001 slots, indices 0 to 1000.
			ReDim ExtraLines(1000), ExtraLineAddEnds(1000)

			PD.DataHeight = 500
			' DataHeight is fixed at 500. ConfidenceBand, ShadingElement and HighlightElement get
			' a square area of 500 by 500. Every other type gets a width of CInt(500 * 1.5) = 750.
			Select Case PlotType
				Case PlotKind.ConfidenceBand, PlotKind.ShadingElement, PlotKind.HighlightElement
					PD.DataWidth = PD.DataHeight
				Case Else
					PD.DataWidth = CInt(PD.DataHeight * 1.5)
			End Select

			With PD
				.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
				.BackgroundFrameAddEnds.SetActive(0)

				.BackgroundFill.Reset(Color.White)
				.InteriorFill.Reset(Color.White)

				.BackgroundTransparency = 0
				.InteriorTransparency = 0
				.ShowBackgroundFill = 1
				.ShowBackgroundFrame = 0
				.ShowInteriorFill = 1
				' Margin index 1 gets 30 and the other three get 12.
				.Margin(2) = 12
				.Margin(3) = 12
				.Margin(0) = 12
				.Margin(1) = 30
			End With

			Labs.Title1(2).InitNormalText11(1, ResourceStrings.GetString(564964))
			Labs.Title1(2).ApplyLayoutPreset(2)
			Labs.Title2(2).InitNormalText11(1, ResourceStrings.GetString(230843))
			Labs.Title2(2).ApplyLayoutPreset(2)

			LabelSetup.ApplyDefaultTitles(Labs)

			'legend
			Dim DotLines As Object = Legend.defaults(HasLegend, NumGroupLines)
			LegendLineSymSource = LegendSymbolSource.LinearScale
			NumLines = 1
			' Line holds indices 0 and 1, and the loop configures only index 1 because NumLines is
			' 1.
			ReDim Line(NumLines)
			For i = 1 To NumLines
				With Line(i)
					.Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
				End With
			Next i

			ExtraSymbols.Defaults(1, _ObjectNumType.One, _ObjectFormatSource.Multiple, 1, Color.Red, 100.0, 0, 140, 80)
			'grid
			With GridLine1(1)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
				.LineAddEnds.SetActive(1)
			End With
			With GridLine2(1)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
				.LineAddEnds.SetActive(1)
			End With
			With GridLine1(0)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
				.LineAddEnds.SetActive(1)
			End With
			With GridLine2(0)
				.Active = 0
				.Txt = ""
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
				.LineAddEnds.SetActive(1)
			End With

			' Indices 0 to 3 of Meta.iExtend are zeroed with their active flags set. This relies
			' on Meta.AllocateArrays having run above.
			Meta.iExtend(0) = 0
			Meta.iExtend(1) = 0
			Meta.iExtendActive(0) = 1
			Meta.iExtendActive(1) = 1
			Meta.iExtend(2) = 0
			Meta.iExtend(3) = 0
			Meta.iExtendActive(2) = 1
			Meta.iExtendActive(3) = 1

			' Axes 0 and 3 start with their first major-tick argument at 1 and their lines shown.
			' Axes 1 and 2 start with it at 0 and their lines hidden. Axes 0 and 1 share one label
			' string, and axes 2 and 3 share another.
			With Axis(0)
				.Active = 1
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 1
			End With
			With Axis(1)
				.Active = 1
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With
			With Axis(2)
				.Active = 1
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With
			With Axis(3)
				.Active = 1
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 1
			End With

			With Axis(0).Label
				.InitNormalText11(1, ResourceStrings.GetString(207165))
				.ApplyLayoutPreset(6)
			End With
			With Axis(1).Label
				.InitNormalText11(0, ResourceStrings.GetString(207165))
				.ApplyLayoutPreset(7)
			End With
			With Axis(2).Label
				.InitNormalText11(0, ResourceStrings.GetString(564971))
				.ApplyLayoutPreset(9)
			End With
			With Axis(3).Label
				.InitNormalText11(1, ResourceStrings.GetString(564971))
				.ApplyLayoutPreset(9)
			End With

			' Axis 0's reference settings are written in full first, because Axis 1 takes its
			' reference settings from them through Clone just below.
			With Axis(0).Ref
				.Active = 1
				.MajorType = 0
				.MajorCountIn = 5
				.MajorUnitIn = 10.0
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
				.Label.ApplyLayoutPreset(4)
				.Format.SetDefaults(YNumFormat)
				.Characters = 8
				.NumRefs = 0
				ReDim .RefValue(.NumRefs), .RefLab(.NumRefs)
				.RefValue(0) = 0.0
				.RefLab(0) = ""
			End With
			With Axis(1)
				' Axis 1 starts from Axis 0's reference settings, then has both horizontal
				' alignments set to 0 and is turned off together with its label.
				.Ref = CType(Axis(0).Ref.Clone(), RefStructure)
				.Ref.Label.HortAlign(0) = 0
				.Ref.Label.HortAlign(1) = 0
				.Ref.Active = 0
				.Ref.Label.Active = 0
			End With
			' Axis 3 is set up field by field before Axis 2 is cloned from it, in the same order
			' as the Axis 0 and Axis 1 pair.
			With Axis(3)
				.Ref.Active = 1
				.Ref.MajorType = 0
				.Ref.MajorCountIn = 5
				.Ref.MajorUnitIn = 10.0
				.Ref.MajorUnitType = 1
				.Ref.MinorType = 0
				.Ref.MinorCountIn = 5
				.Ref.MinorList = ""
				.Ref.ExtendMinorTicks = 1
				.Ref.MinHold = ""
				.Ref.MaxHold = ""
				.Ref.MaxLineStr = ""
				.Ref.MaxRefPtStr = ""
				.Ref.MinLineStr = ""
				.Ref.MinRefPtStr = ""
				.Ref.Label.InitNormalText10(1, "")
				.Ref.Label.ApplyLayoutPreset(12)
				.Ref.Format.SetDefaults(XNumFormat)
				.Ref.Characters = 8
				.Ref.NumRefs = 0
				ReDim .Ref.RefValue(.Ref.NumRefs), .Ref.RefLab(.Ref.NumRefs)
				.Ref.RefValue(0) = 0.0
				.Ref.RefLab(0) = ""
			End With
			With Axis(2)
				.Ref = CType(Axis(3).Ref.Clone(), RefStructure)
				.Ref.Active = 0
				.Ref.Label.Active = 0
			End With

			' Axes 0 and 1 use grid preset 0 and axes 2 and 3 use preset 1. Every major grid is
			' then switched off, and only the HighlightElement case turns major grids back on, for
			' axes 0 and 3.
			Axis(0).GridMajor.ApplyPreset(0)
			Axis(0).GridMinor.ApplyPreset(0)
			Axis(1).GridMajor.ApplyPreset(0)
			Axis(1).GridMinor.ApplyPreset(0)
			Axis(2).GridMajor.ApplyPreset(1)
			Axis(2).GridMinor.ApplyPreset(1)
			Axis(3).GridMajor.ApplyPreset(1)
			Axis(3).GridMinor.ApplyPreset(1)
			Axis(0).GridMajor.Active = 0
			Axis(1).GridMajor.Active = 0
			Axis(2).GridMajor.Active = 0
			Axis(3).GridMajor.Active = 0

			' These overrides come after the general axis setup and replace parts of it.
			' ConfidenceBand and ShadingElement hide the second plot line, set the first
			' minor-tick argument to 1 and show all four axis lines. ConfidenceBand also blanks
			' the second title and gives both legend labels the same string. HighlightElement sets
			' MajorType 2 on every axis. All three switch the legend to CustomScale.
			Select Case PlotType
				Case PlotKind.ConfidenceBand, PlotKind.ShadingElement
					PlotLines(2).PlotLine.Active = 0
					Axis(0).TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
					Axis(0).TickMinor.ConfigureDefault(1, 1, 3, 0, Color.Black)
					Axis(3).TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
					Axis(3).TickMinor.ConfigureDefault(1, 1, 3, 0, Color.Black)
					Axis(2).TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
					Axis(2).TickMinor.ConfigureDefault(1, 1, 3, 0, Color.Black)
					Axis(1).TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
					Axis(1).TickMinor.ConfigureDefault(1, 1, 3, 0, Color.Black)
					Axis(0).Line.Active = 1
					Axis(1).Line.Active = 1
					Axis(2).Line.Active = 1
					Axis(3).Line.Active = 1
					If PlotType = PlotKind.ConfidenceBand Then
						With Labs.Title2(2)
							.Text = ""
							.Active = 0
						End With
						Legend.TextLabels(1).TxT.Text = ResourceStrings.GetString(569430)
						Legend.TextLabels(2).TxT.Text = ResourceStrings.GetString(569430)
					End If
					LegendLineSymSource = LegendSymbolSource.CustomScale
				Case PlotKind.HighlightElement
					PlotLines(2).PlotLine.Active = 0
					With Axis(0)
						.Line.Active = 1
						.GridMajor.Active = 1
						.Ref.MajorType = 2
					End With
					With Axis(3)
						.Line.Active = 1
						.GridMajor.Active = 1
						.Ref.MajorType = 2
					End With
					With Axis(2)
						.Line.Active = 1
						.Ref.MajorType = 2
					End With
					With Axis(1)
						.Line.Active = 1
						.Ref.MajorType = 2
					End With
					LegendLineSymSource = LegendSymbolSource.CustomScale
			End Select

			' For a single group, AnnotationElement restores the second title and turns on
			' Title1(3), and other types blank the second title. This block runs after the
			' PlotType block, so its title settings win.
			If Has1Group Then
				If PlotType = PlotKind.AnnotationElement Then
					With Labs.Title2(2)
						.Text = ResourceStrings.GetString(230843)
						.Active = 1
					End With
					With Labs.Title1(3)
						.Text = ResourceStrings.GetString(567153)
						.Active = 1
					End With
				Else
					With Labs.Title2(2)
						.Text = ""
						.Active = 0
					End With
				End If
				' Symbol visibility changes only when HasDataSyms is set. FitLine data hides the
				' symbols and all other data types show them. Otherwise the value written by
				' DataSymbols.Defaults stays in place.
				If HasDataSyms Then
					Select Case DataType
						Case DataKind.FitLine
							DataSymbols.ShowSymbols = 0
						Case Else
							DataSymbols.ShowSymbols = 1
					End Select
				End If
				' Only the first plot line's confidence line is turned on, and only for a single
				' group with HasMainCI set.
				If HasMainCI Then
					PlotLines(1).CLLine.Active = 1
				End If
			End If
			AtRiskTable.Defaults(False, NumGroupLines)

		End Sub
	End Structure
End Module
End Namespace
