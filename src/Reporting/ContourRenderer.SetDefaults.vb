' Resets a contour plot's settings to their starting values. It covers the gradient fill and its
' legend, the plot area, titles, contour value labels, legend entries, grid lines, contour lines,
' the four axes and the slicing and smoothing parameters. Helper calls near the top prepare
' sub-structures, and later lines then write into them element by element. Axis(0).Ref,
' Axis(3).Ref and Axis(3) are fully set up before they are cloned into Axis(1).Ref, Axis(2).Ref
' and ZAxis, so moving those blocks changes what the copies hold.
Option Strict Off
Option Explicit On
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module ContourRenderer
	
	Partial Public Structure ContourPlotType
		Implements System.ICloneable
		''' <summary>
		''' Overwrites each field it names whatever its earlier value, and leaves fields it does not
		''' name as they were. ReDim without Preserve throws away any earlier array contents.
		''' </summary>
		Friend Sub SetDefaults()
			ShowGradientFill = 1
			GradientTransparency = 0
            ' The five gradient colors are passed in the order blue, green, yellow, orange, red.
            GradientFill.Initialize(Color.Blue, Color.Green, Color.Yellow, Color.Orange, Color.Red)
            GradientResolution = 100
            GradientRangeType = 0
            GradientRangeCustomMin = 0.0#
            GradientRangeCustomMax = 100.0#
            GradientLegend.Version = 0
            GradientLegend.ShowGradientLegend = 1
            GradientLegend.Location = 0
            GradientLegend.Width = 50
            GradientLegend.ShowFrame = 1
            GradientLegend.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            GradientLegend.LineAddEnds.Active = 0
            GradientLegend.LineAddEnds.AddToStart = 0
            GradientLegend.LineAddEnds.AddToEnd = 0
            GradientLegend.ShowTitle = 1
            GradientLegend.Title.InitNormalText11(1, StringTable.ReadString(565078))
            GradientLegend.Title.HortAlign(0) = 1
            GradientLegend.TitleLocation = 0
            GradientLegend.TitleOrientation = 0
            GradientLegend.ShowLabels = 1
            GradientLegend.Label.InitNormalText11(1, "")
            GradientLegend.LabelFormat.SetDefaults(0)
            GradientLegend.LabelLocation = 0
            GradientLegend.LabelType = 0
            GradientLegend.LabelNumber = 11
            GradientLegend.LabelNumberMin = ""
            GradientLegend.LabelNumberMax = ""
            GradientLegend.LabelList = ""
            GradientLegend.MarginInside = 10
            GradientLegend.MarginOutside = 10
            GradientLegend.MarginTitle = 5
            GradientLegend.TitleRightMargin = 5
            GradientLegend.MarginTickLabels = 5
            GradientLegend.LabelRightMargin = 5

            ' Later lines index Axis(0) through Axis(3), so Axis must reach index 3 once this call
            ' returns.
            PlotRenderer3.ResetAxisParams(3, Me.Axis)  '3 or more
            ' A bound of 1 gives two elements, 0 and 1, and both are configured near the end of
            ' this method.
            ReDim Me.GridLine1(1)
            ReDim Me.GridLine2(1)

            ' These calls come before the later writes into Legend, Labs, PlotData and Meta, so
            ' those writes are applied on top of what the calls set up.
            Me.Legend.InitializeMargins()
            Me.Labs.Initialize()
            Me.PlotData.InitArrays()
            Me.Meta.AllocateArrays()
            Me.DataLimits.Reset()

			' With NumOrder at 17, Order gets 18 slots, 0 to 17, and each slot holds its own
			' index, which is the identity order.
			NumOrder = 17
			ReDim Order(NumOrder)
			For i = 0 To NumOrder
				Order(i) = i
			Next i
            ' A bound of 1000 gives 1001 slots in each array, every slot holding the element
            ' type's default value.
            ReDim Me.ExtraLines(1000)
            ReDim Me.ExtraLineAddEnds(1000)
            PlotData.DataWidth = 500
            PlotData.DataHeight = 500
            PlotData.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
            PlotData.BackgroundFrameAddEnds.SetActive(0)
            PlotData.BackgroundFill.Reset(Color.White)
            PlotData.InteriorFill.Reset(Color.White)
            PlotData.BackgroundTransparency = 0
            PlotData.InteriorTransparency = 0
            PlotData.ShowBackgroundFill = 1
            PlotData.ShowBackgroundFrame = 0
            PlotData.ShowInteriorFill = 1

            'DataSymbol shape
            ShowDataSymbol = 0
            AxisHelper.ConfigureSymbol(DataSymbol, _SymbolShapes.Gcross, Color.Yellow)
            ExtraSymbols.ShowSymbols = 1
            ExtraSymbols.Reset(1, _ObjectNumType.One, _ObjectFormatSource.Multiple, 1, Color.Red, 100.0!, 0, 140, 80)
            ' NumSyms sets the upper bound for Legend.GroupOrder and Legend.GroupLabels further
            ' down.
            NumSyms = GlobalSettings.DefaultStartIndex

            ' Margin index 1 gets 30 and the other three indices get 12.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 30

            Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(566445))
            Labs.Title1(2).ApplyLayoutPreset(2)
            Labs.Title2(2).InitNormalText11(0, "")
            Labs.Title2(2).ApplyLayoutPreset(2)
            LabelSetup.ApplyDefaultTitles(Labs)

            '
            'Contour Vals
            '
            ContourValLabs.RefVals = New LegendStructures.RefValCustomGroupStructure(0) {}
            ' RefVals has just been replaced by a one-element array, so the RefVals(0) writes
            ' below configure its only entry. Contour value labels start switched off.
            ContourValLabs.Active = _YesNo.No
            ContourValLabs.RefVals(0).CustomFont = _YesNo.Yes
            ContourValLabs.RefVals(0).CustomLabel = _YesNo.No
            ContourValLabs.Format.SetDefaults(0)
            ContourValLabs.RefVals(0).RefValTxt.InitPlainText8(1, "")
            ContourValLabs.RefVals(0).RefValTxt.ApplyLayoutPreset(1)

            '
            'Legend
            '
            Legend.Active = 1
            Legend.ActiveOnlyIfMultiGroups = 0
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            Legend.NumEntryOrder = 3
            ' A bound of 3 gives EntryOrder the slots 0 to 3, each filled with its own index.
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For i = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(i) = i
            Next i
            Legend.Fill.Reset(Color.White)
            Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Legend.FrameAddEnds.SetActive(0)
            Legend.Label.InitNormalText10(1, StringTable.ReadString(565078))
            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
            Legend.Label2.ApplyLayoutPreset(5)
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
            '
            Legend.Order = 0
            Legend.Position = 10
            Legend.Inside = 0
			Legend.Transparency = 0

			LegendValueFormat.SetDefaults(0)
			
			Legend.GLabColorSource = 0

			' GroupOrder covers 0 to NumSyms, but the loop starts at 1, so slot 0 keeps the
			' default 0. For example, NumSyms = 2 gives {0, 1, 2}, and NumSyms = 0 skips the loop.
			ReDim Legend.GroupOrder(NumSyms)
			For i = 1 To NumSyms
				Legend.GroupOrder(i) = i
			Next i
			Legend.NumGLab = NumSyms
            ' GroupLabels covers 0 to NumGLab, and every entry is set up by ConfigureLegendGroup
            ' with kind 1.
            ReDim Legend.GroupLabels(Legend.NumGLab)
            For i = 0 To Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, i, Legend.GroupLabels(i))
            Next i
            Legend.GLabUseActualSymSize = 1
            Legend.GLabLineDisplayType = 0
            Legend.GLabWidthSource = 0


            Legend.VertSpacingType = 1 'Same Pts

            Legend.NumTLab = 0
            ' NumTLab = 0 leaves one text label. Its text is assigned after ConfigureLegendGroup,
            ' so the string table value is the one that remains.
            ReDim Legend.TextLabels(Legend.NumTLab)
            For i = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, i, Legend.TextLabels(i))
            Next i
            Legend.TextLabels(0).TxT.Text = StringTable.ReadString(566476)
            Legend.TLabColorSource = 0
            Legend.TLabDisplayAsSquares = 0
            Legend.TLabUseActualSymSize = 1
            Legend.TLabWidthSource = 0

            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0
            Legend.NumVLab = 1
            ' NumVLab = 1 gives two value label entries, 0 and 1, both configured with kind 3.
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For i = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, i, Legend.ValueLabels2(i))
            Next i


            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1
            ' This works the same way as the value labels: two entries, both configured with kind
            ' 4.
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For i = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, i, Legend.SymbolLabels(i))
            Next i

            NumLines = 1
            ' Line is sized 0 to 1, but the loop starts at 1, so only index 1 is configured here.
            ReDim Me.Line(NumLines)
            For i = 1 To NumLines
                Me.Line(i).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            Next i

            ' Index 1 of each grid line array is horizontal and dark blue, and index 0 is vertical
            ' and dark red. All four start inactive with empty text.
            With Me.GridLine1(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With Me.GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With Me.GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            With Me.GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            Me.ContourLines.Active = 1
            ' Contour lines start active, formatted per group with multiple format sources.
            Me.ContourLines.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Multiple, 2, 0, 0, 1, 1, Color.Black)
            Me.ContourLines.LineAddEnds.SetActive(0)

            ' Indices 0 to 3 each get an extend value of 0 with the matching active flag set to 1.
            Meta.iExtend(0) = 0
			Meta.iExtend(1) = 0
			Meta.iExtendActive(0) = 1
			Meta.iExtendActive(1) = 1

			Meta.iExtend(2) = 0
			Meta.iExtend(3) = 0
			Meta.iExtendActive(2) = 1
			Meta.iExtendActive(3) = 1

			'Axes
            With Axis(0)
                ' The four axis blocks are identical except for the first argument to
                ' TickMajor.ConfigureDefault, which is 1 for Axis(0) and Axis(3) and 0 for Axis(1)
                ' and Axis(2).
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
                .Line.Active = 1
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
                .Line.Active = 1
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
			' Axis(0) and Axis(1) share one title string, and Axis(2) and Axis(3) share another.
			' The first argument is 1 for Axis(0) and Axis(3) and 0 for the other two.
			Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(6)
			Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(7)
			Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(9)
			Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(9)
			
			With Axis(0).Ref
				' This Ref must be complete before it is cloned into Axis(1).Ref below.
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
				.MaxLineStr = "" ' Left
				.MaxRefPtStr = "" ' Right
				.MinLineStr = "" ' Left
				.MinRefPtStr = "" ' Right
				.Label.InitNormalText10(1, "")
				.Label.ApplyLayoutPreset(4)
				.Format.SetDefaults(0)
                .Characters = 8
                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""
            End With
            ' Clone returns Object, and Option Strict Off lets this assignment convert it
            ' implicitly. Axis(1).Ref then changes the alignment and is switched off.
            Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 0
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0
            With Axis(3).Ref
                ' This matches the Axis(0).Ref block apart from layout preset 12 and the MajorList
                ' line that block sets. It is then cloned into Axis(2).Ref.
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
                .MaxLineStr = "" ' Left
                .MaxRefPtStr = "" ' Right
                .MinLineStr = "" ' Left
                .MinRefPtStr = "" ' Right
                .Label.InitNormalText10(1, "")
                .Label.ApplyLayoutPreset(12)
                .Format.SetDefaults(0)
                .Characters = 8
                .NumRefs = 0
				ReDim .RefValue(.NumRefs)
				ReDim .RefLab(.NumRefs)
				.RefValue(0) = 0
				.RefLab(0) = ""
			End With
            Axis(2).Ref = Axis(3).Ref.Clone
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0
			' Axes 0 and 1 use grid preset 0, and axes 2 and 3 use preset 1.
			Axis(0).GridMajor.ApplyPreset(0)
			Axis(0).GridMinor.ApplyPreset(0)
			Axis(1).GridMajor.ApplyPreset(0)
			Axis(1).GridMinor.ApplyPreset(0)
			Axis(2).GridMajor.ApplyPreset(1) 'Left Vert
			Axis(2).GridMinor.ApplyPreset(1)
			Axis(3).GridMajor.ApplyPreset(1) 'Right Vert
			Axis(3).GridMinor.ApplyPreset(1)
			' Written after the presets, so every major grid starts inactive whatever the presets
			' set.
			Axis(0).GridMajor.Active = 0
			Axis(1).GridMajor.Active = 0
			Axis(2).GridMajor.Active = 0
			Axis(3).GridMajor.Active = 0


			ContourLines.Option1 = 0
            ' Taken after all of Axis(3)'s settings, including its Ref, label and grid, so ZAxis
            ' holds those values.
            ZAxis = Axis(3).Clone()
			' Defaults to a 100 by 100 slice grid with 9 Z slices in automatic mode.
			PlotData.XSlices = 100
			PlotData.YSlices = 100
			PlotData.ZSlices = 9
			PlotData.ZSliceType = ZSliceMode.Automatic
			' Sets 6 observations per grid point and a smoothing factor of 2.
			ObsPerGridPt = 6
			SmoothFactor = 2.0#

		End Sub
	End Structure
	
End Module
End Namespace
