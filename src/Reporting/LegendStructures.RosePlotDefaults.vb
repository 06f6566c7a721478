' Resets every setting of a rose plot structure to its starting values, so that a new or cleared
' plot draws the same way each time. ApplyDefaults first calls the helpers that reset or prepare
' the axes, legend, labels, plot data and meta arrays, and only then writes the individual values
' into them. The later steps depend on this order. The four grid lines are written only after they
' are ReDim'd. Axis(1) and Axis(2) copy their reference settings from Axis(0) and Axis(3) only
' after those are filled in. The text of the legend text labels is set only after the loop that
' configures those labels.
Option Strict Off
Option Explicit On
Imports ZENDEZO
Namespace Reporting
Partial Module LegendStructures
	
	
	Partial Structure RosePlotType

		Public Sub ApplyDefaults()
			Dim i As Integer
			Dim col As Integer

			' Resets the four axes first, because every Axis(0) to Axis(3) block below writes into
			' them and assumes they exist.
			PlotRenderer3.ResetAxisParams(3, Axis)

			' Each array gets indices 0 and 1. The grid line blocks near the end fill index 1 as
			' the horizontal line and index 0 as the vertical line.
			ReDim GridLine1(1)
			ReDim GridLine2(1)

			' These four setup calls come before any Legend, Labs, PlotData or Meta field is
			' written below, so the values assigned later are not replaced by them.
			Legend.InitializeMargins()
			Labs.Initialize()
			PlotData.AllocateArrays()
			Meta.AllocateArrays()

			DataType = 0
			MagnitudeType = 0
			Direction = 0
			ReferenceAngle = 0

			' The radii in this block are 80 for the mean symbols and mean lines, 90 for the
			' interior objects, 95 for the raw data and 110 for the reference circle. Changing one
			' can change how they rank against the others.
			InteriorObjects = 1
			InteriorObjectsRadius = 90
			InteriorObjectsBins = 8
			InteriorObjectsMax = 0
			ShowInteriorObjectsFills = 1
			InteriorObjectsFills.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.LightBlue, 0)
			' ShowInteriorObjectsBorders and InteriorObjectsBorders.Active are separate flags, and
			' here they start at different values (1 and 0).
			ShowInteriorObjectsBorders = 1
			InteriorObjectsBorders.Active = 0
			InteriorObjectsBorders.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
			InteriorObjectsBorders.LineAddEnds.SetActive(0)
			InteriorObjectsBorders.Option1 = 0

			RawDataBins = 0
			RawDataRadius = 95	
			RawDataWidth = 10	

			ShowMeanSymbols = 1
			MeanSymbols.Reset(1, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, 0, Color.Red, 100, 0, 140,80)
			MeanSymbolRadius = 80

			ShowReferenceCircle = 1
			ReferenceCircle.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal,1,Color.Black)
			ReferenceCircleAddEnds.SetActive(0)
			ReferenceCircleRadius = 110

			' As with the interior borders, ShowMeanLines is 1 while MeanLines.Active is 0, so the
			' two flags stay independent.
			ShowMeanLines = 1
			MeanLines.Active = 0
			MeanLines.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
			MeanLines.LineAddEnds.SetActive(0)
			MeanLines.Option1 = 0
			MeanLineRadius = 80

			GroupDisplay = 0

			RosePetalWidth = 100
			HistogramBasePercent = 10
			NumMagnitudeCircles = 5
			NumRadialAxes = 4

			MagnitudeCircles.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal,1,Color.Black)
			MagnitudeCirclesAddEnds.SetActive(0)

			MagnitudeLine.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal,1,Color.Black)
			MagnitudeLineAddEnds.SetActive(0)

			RadialAxesLine.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal,1,Color.Black)
			RadialAxesLineAddEnds.SetActive(0)

			AlternateBinFill1.Reset(Color.White)
			AlternateBinFill2.Reset(Color.LightGray)

			MagnitudeLabelFont.InitPlainText8(0, "")
			MagnitudeLabelFont.ApplyLayoutPreset(1)
			ShowMagnitudeCircles=1
			ShowMagnitudeLabels=1
			ShowMagnitudeLine=1
			ShowAlternateBinFill=1
			MagnitudeLabelAngle = 45
			MagnitudeLabelFormat.SetDefaults(0)
			MagnitudeLabelShiftHorizontal = 0
			' The magnitude labels are drawn at 45 and moved up or down by this shift. A negative
			' value is the starting offset.
			MagnitudeLabelShiftVertical = -15

			' The reference circle starts with 8 major ticks and 2 minor ticks, and both kinds are
			' shown.
			ReferenceCircleNumMajorTicks = 8
			ReferenceCircleNumMinorTicks = 2
			ReferenceCircleLabelFormat.SetDefaults(0)
			ReferenceCircleLabelRadiusAdd = 4
			ShowReferenceCircleLabels = 1
			ShowReferenceCircleMajorTickmarks = 1
			ShowReferenceCircleMinorTickmarks = 1
			ReferenceCircleLabelFont.InitPlainText8(0, "")
			ReferenceCircleLabelFont.ApplyLayoutPreset(1)
			ReferenceCircleMajorTickmarkFormat.ConfigureDefault(1,1, 6, 0, Color.Black)
			ReferenceCircleMinorTickmarkFormat.ConfigureDefault(0,1, 3, 0, Color.Black)

			LegendSymbolColorFrom = 0

			BinOffset = 0
			BinOffsetData = 0

			' The X extent spans 0 to 100 and allows fractions. The Y extent spans 0 to 360 with
			' integers only (YIntsOnly = 1). The starting extents describe 3 groups of 100 points
			' each.
			Extents.Version=0
			Extents.NumGroups=3
			Extents.NumPointsPerGroup=100
			Extents.Custom=0
			Extents.XMin=0
			Extents.XMax=100
			Extents.XIntsOnly=0

			Extents.YMin=0
			Extents.YMax=360
			Extents.YIntsOnly=1

			' ReDim Order(15) makes 16 slots, 0 to 15. The loop fills each slot with its own
			' index, so the starting order is the identity order 0, 1, ..., 15.
			NumOrder = 15
			ReDim Order(NumOrder)
			For i = 0 To NumOrder
				Order(i) = i
			Next i

			' Both extra line arrays get indices 0 to 1000 and are left at their default contents.
			ReDim ExtraLines(1000)
			ReDim ExtraLineAddEnds(1000)

			PlotData.DataWidth = 800
			PlotData.DataHeight = 800
			PlotData.BackgroundFrame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 4, Color.Black)
			PlotData.BackgroundFrameAddEnds.SetActive(0)
			PlotData.BackgroundFill.Reset(Color.White)
			PlotData.InteriorFill.Reset(Color.White)
			PlotData.BackgroundTransparency=0
			PlotData.InteriorTransparency=0

			PlotData.ShowBackgroundFill = 1
			PlotData.ShowBackgroundFrame=0
			PlotData.ShowInteriorFill=1

			Symbols.ShowSymbols = 1
			Symbols.Reset(1, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, 0, Color.White, 100, 0, 140,80)
			ExtraSymbols.ShowSymbols = 1
			ExtraSymbols.Reset(1, Enums._ObjectNumType.One, Enums._ObjectFormatSource.Multiple, 1, Color.Red, 100, 0, 140,80)
			' The number of symbol groups is taken from the global start index. The GroupOrder and
			' GroupLabels arrays below are sized from it.
			NumSyms = GlobalSettings.DefaultStartIndex

			' Margin(1) is 30 and the other three sides are 12.
			PlotData.Margin(2) = 12
			PlotData.Margin(3) = 12
			PlotData.Margin(0) = 12
			PlotData.Margin(1) = 30

			Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(564964))
			Labs.Title1(2).ApplyLayoutPreset(2)
			Labs.Title2(2).InitNormalText11(1, StringTable.ReadString(230843))
			Labs.Title2(2).ApplyLayoutPreset(2)

			LabelSetup.ApplyDefaultTitles(Labs)

			Legend.Active=1
			Legend.ActiveOnlyIfMultiGroups=1
			Legend.NumColumns=0
			Legend.EntryDirection = 0
			' NumEntryOrder = 3 gives slots 0 to 3, each holding its own index.
			Legend.NumEntryOrder=3
			ReDim Legend.EntryOrder(Legend.NumEntryOrder)
			For col = 0 To Legend.NumEntryOrder
				Legend.EntryOrder(col)=col
			Next col


			Legend.Fill.Reset(Color.White)
			Legend.Frame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, Color.Black)
			Legend.FrameAddEnds.SetActive(0)

			Legend.Label.InitNormalText10(1, StringTable.ReadString(564978))
			Legend.Label.ApplyLayoutPreset(5)

			Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
			Legend.Label2.ApplyLayoutPreset(5)

			Legend.ShiftH=0
			Legend.ShiftV=0
			Legend.Width=200
			Legend.Height=200
			Legend.Inside=0

			Legend.ShowFill=0
			Legend.ShowFrame=0

			Legend.ShowGroups=1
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

			Legend.Order=0
			Legend.Position=10
			Legend.Inside=0
			Legend.Transparency=0

			Legend.GLabColorSource= 0
			' GroupOrder is filled from 1 up, so slot 0 keeps its default value. If NumSyms is 0,
			' the loop does not run and only slot 0 exists.
			ReDim Legend.GroupOrder(NumSyms)
			For i = 1 To NumSyms
				Legend.GroupOrder(i)=i
			Next i

			' Unlike GroupOrder, the group label loop starts at 0. It configures NumGLab + 1
			' entries, and the first argument (1) marks them as group labels.
			Legend.NumGLab = NumSyms
			ReDim Legend.GroupLabels(Legend.NumGLab)
			For i = 0 To Legend.NumGLab
				PlotRenderer3.ConfigureLegendGroup(1, i, Legend.GroupLabels(i))
			Next i
			Legend.GLabUseActualSymSize = 1
			Legend.VertSpacingType = 1
			Legend.GLabSymDisplayType = 0

			Legend.TLabColorSource = 0
			Legend.TLabWidthSource = 0

			' NumTLab = 11 gives 12 text labels, 0 to 11. They are configured with kind 2, and the
			' value and symbol labels below use kinds 3 and 4.
			Legend.NumTLab = 11
			ReDim Legend.TextLabels(Legend.NumTLab)
			For i = 0 To Legend.NumTLab
				PlotRenderer3.ConfigureLegendGroup(2, i, Legend.TextLabels(i))
			Next i

			Legend.VLabColorSource = 0
			Legend.VLabWidthSource = 0
			Legend.NumVLab = 1
			ReDim Legend.ValueLabels2(Legend.NumVLab)
			For i = 0 To Legend.NumVLab
				PlotRenderer3.ConfigureLegendGroup(3, i, Legend.ValueLabels2(i))
			Next i

			Legend.SLabColorSource = 0
			Legend.SLabUseActualSymSize = 1
			Legend.SLabDisplayAsSquares = 0
			Legend.NumSLab = 1
			ReDim Legend.SymbolLabels(Legend.NumSLab)
			For i = 0 To Legend.NumSLab
				PlotRenderer3.ConfigureLegendGroup(4, i, Legend.SymbolLabels(i))
			Next i

			' These texts are assigned after the configure loop, so they overwrite whatever
			' ConfigureLegendGroup put in TxT.Text for labels 1 to 11. Label 0 keeps its
			' configured text.
			Legend.TextLabels(1).TxT.Text = StringTable.ReadString(567382)
			Legend.TextLabels(2).TxT.Text = StringTable.ReadString(567397)
			Legend.TextLabels(3).TxT.Text = StringTable.ReadString(567408)
			Legend.TextLabels(4).TxT.Text = StringTable.ReadString(567417)
			Legend.TextLabels(5).TxT.Text = StringTable.ReadString(567426)
			Legend.TextLabels(6).TxT.Text = StringTable.ReadString(58450)
			Legend.TextLabels(7).TxT.Text = StringTable.ReadString(567435)
			Legend.TextLabels(8).TxT.Text = StringTable.ReadString(10785)
			Legend.TextLabels(9).TxT.Text = StringTable.ReadString(108328)
			Legend.TextLabels(10).TxT.Text = StringTable.ReadString(567452)
			Legend.TextLabels(11).TxT.Text = StringTable.ReadString(567463)

			' ReDim Line(1) makes slots 0 and 1, but the loop configures only slot 1, as a red
			' line.
			NumLines = 1
			ReDim Line(NumLines)

			For i = 1 To NumLines
				Line(i).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
			Next i

			Axis(0).DataBar.Active = 0
			Axis(1).DataBar.Active = 0
			Axis(2).DataBar.Active = 0
			Axis(3).DataBar.Active = 0

			' All four grid lines start inactive with empty text, each with its line ends switched
			' on. Index 1 holds the horizontal dark blue lines and index 0 holds the vertical dark
			' red lines.
			With GridLine1(1)
				.Active = 0
				.Txt = ""
				.Line.Configure(Enums._ObjectNumType.One,Enums._LineDirection.Horizontal,1,Color.DarkBlue)
				.LineAddEnds.SetActive(1)
			End With
			With GridLine2(1)
				.Active = 0
				.Txt = ""
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal,1,Color.DarkBlue)
				.LineAddEnds.SetActive(1)
			End With
			With GridLine1(0)
				.Active = 0
				.Txt = ""
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical,1,Color.DarkRed)
				.LineAddEnds.SetActive(1)
			End With
			With GridLine2(0)
				.Active = 0
				.Txt = ""
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical,1,Color.DarkRed)
				.LineAddEnds.SetActive(1)
			End With

			' All four extend slots start at 0, with their active flag set to 1.
			Meta.iExtend(0) = 0
			Meta.iExtend(1) = 0
			Meta.iExtendActive(0) = 1
			Meta.iExtendActive(1) = 1
			Meta.iExtend(2) = 0
			Meta.iExtend(3) = 0
			Meta.iExtendActive(2) = 1
			Meta.iExtendActive(3) = 1

			' Each of the four axes gets the same setup. Line.Active is cleared only after
			' Line.Configure, so the line keeps its configured style but is not shown.
			With Axis(0)
				.Active = 0
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical,1,Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With

			With Axis(1)
				.Active = 0
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical,1,Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With

			With Axis(2)
				.Active = 0
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical,1,Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With

			With Axis(3)
				.Active = 0
				.CrossesAxis = ""
				.TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
				.TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
				.Scale = 1
				.LogBaseId = 8
				.LogFormat = 0
				.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical,1,Color.Black)
				.LineAddEnds.SetActive(1)
				.Line.Active = 0
			End With

			' The label texts come from the string table. Axes 0 and 3 pass 1 as the first
			' argument and axes 1 and 2 pass 0. Each axis gets its own layout preset.
			Axis(0).Label.InitNormalText11(1, StringTable.ReadString(567191))
			Axis(0).Label.ApplyLayoutPreset(6)
			Axis(1).Label.InitNormalText11(0, StringTable.ReadString(567116))
			Axis(1).Label.ApplyLayoutPreset(7)
			Axis(2).Label.InitNormalText11(0, StringTable.ReadString(567184))
			Axis(2).Label.ApplyLayoutPreset(9)
			Axis(3).Label.InitNormalText11(1, StringTable.ReadString(567123))
			Axis(3).Label.ApplyLayoutPreset(9)

			' Only one reference entry (index 0) is allocated, because NumRefs is 0 and ReDim with
			' an upper bound of 0 gives exactly one slot.
			With Axis(0).Ref
				.Active = 0
				.MajorType = 0
				.MajorCountIn = 5
				.MajorUnitIn = 10
				.MajorUnitType = 1
				.MajorList = ""
				.MinorType = 0
				.MinorCountIn = 5
				.MinorList = ""
				.ExtendMinorTicks = 1
				.MinHold = 0
				.MaxHold = 100
				.MaxLineStr=""
				.MaxRefPtStr=""
				.MinLineStr=""
				.MinRefPtStr=""
				.Label.InitNormalText10(1, "")
				.Label.ApplyLayoutPreset(4)
				.Format.SetDefaults(0)
				.Characters = 8
				.NumRefs = 0
				ReDim .RefValue(.NumRefs)
				ReDim .RefLab(.NumRefs)
				.RefValue(0)=0
				.RefLab(0)=""
			End With
			'  Set this one directly after the first one as a matter of calculations
			Axis(1).Ref = CType(Axis(0).Ref.Clone, RefStructure)
			' After copying from Axis(0), Axis(1) sets both horizontal alignment entries of its
			' label to 0 and turns off both the reference and its label.
			Axis(1).Ref.Label.HortAlign(0) = 0
			Axis(1).Ref.Label.HortAlign(1) = 0
			Axis(1).Ref.Active = 0
			Axis(1).Ref.Label.Active = 0

			' need to set the second pair of axes now...
			With Axis(3).Ref
				' Filled the same way as Axis(0).Ref except for layout preset 12. Axis(2) then
				' copies these settings, so this block must run before the Clone call.
				.Active = 0
				.MajorType = 0
				.MajorCountIn = 5
				.MajorUnitIn = 10
				.MajorUnitType = 1
				.MinorType = 0
				.MinorCountIn = 5
				.MinorList = ""
				.ExtendMinorTicks = 1
				.MinHold = 0
				.MaxHold = 100
				.MaxLineStr=""
				.MaxRefPtStr=""
				.MinLineStr=""
				.MinRefPtStr=""
				.Label.InitNormalText10(1, "")
				.Label.ApplyLayoutPreset(12)
				.Format.SetDefaults(0)
				.Characters = 8
				.NumRefs = 0
				ReDim .RefValue(.NumRefs)
				ReDim .RefLab(.NumRefs)
				.RefValue(0)=0
				.RefLab(0)=""
			End With
			'  Set this one directly after the first one as a matter of calculations
			Axis(2).Ref = CType(Axis(3).Ref.Clone, RefStructure)
			' no need to adjust the label properties of this one
			Axis(2).Ref.Active = 0
			' Axis(2) keeps the copied label alignment and clears only the reference's active
			' flags.
			Axis(2).Ref.Label.Active = 0

			' Axes 0 and 1 take grid preset 0, and axes 2 and 3 take preset 1.
			Axis(0).GridMajor.ApplyPreset(0)
			Axis(0).GridMinor.ApplyPreset(0)
			Axis(1).GridMajor.ApplyPreset(0)
			Axis(1).GridMinor.ApplyPreset(0)
			Axis(2).GridMajor.ApplyPreset(1)
			Axis(2).GridMinor.ApplyPreset(1)
			Axis(3).GridMajor.ApplyPreset(1)
			Axis(3).GridMinor.ApplyPreset(1)

			' The major grids are switched off after the presets are applied, so this setting wins
			' over anything the presets set. The minor grids keep whatever their preset sets.
			Axis(0).GridMajor.Active = 0
			Axis(1).GridMajor.Active = 0
			Axis(2).GridMajor.Active = 0
			Axis(3).GridMajor.Active = 0
		End Sub
	End Structure
	
End Module
End Namespace
