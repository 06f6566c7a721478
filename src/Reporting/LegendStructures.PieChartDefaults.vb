' Resets a pie chart settings structure to one fixed starting state. SetDefaults first runs the
' helper calls that reset the axes and prepare margins, labels, plot margins and Meta arrays. It
' then sizes its own arrays with ReDim and writes every default value into them, so each array
' must be sized before any slot is written. Group and symbol counts come from a few counters: five
' data groups, one hundred symbol slots and eleven legend text labels. The four axes, the grid
' lines and the reference settings are set up even though they all start inactive.
Imports ZENDEZO

Namespace Reporting
Partial Module LegendStructures
    Partial Public Structure PieChartType
        Implements ICloneable

#Region "   Variables"

#End Region

        ''' <summary>
        ''' Nothing here depends on the current contents of the structure: every array it writes is
        ''' re-created with ReDim or set up by a helper call. Calling it again therefore rebuilds
        ''' the same state, and nothing set earlier survives.
        ''' </summary>
        Public Sub SetDefaults()
            ' The helper calls run before the assignments below. Later lines write into
            ' Axis(0..3), Legend, the label sets, PlotData.Margin and Meta, so these structures
            ' must be set up first.
            PlotRenderer3.ResetAxisParams(3, Axis)

            ' ReDim with an upper bound of 1 gives two slots, 0 and 1. Both slots are filled
            ' further down: index 1 with a horizontal line and index 0 with a vertical line.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            LegendLabelsOut.AllocateMargins()
            LegendLabelsValues.AllocateMargins()
            LegendLabelsPercents.AllocateMargins()
            Labs.Initialize()
            PieChartDrawing.InitPlotMargins(PlotData)
            Meta.AllocateArrays()

            ' The defaults describe 5 groups with one point each, on a 0 to 100 range for X and Y.
            ' Only Y is limited to whole numbers (YIntsOnly = 1).
            With DataLimits
                .Version = 0
                .NumGroups = 5
                .NumPointsPerGroup = 1
                .Custom = 0
                .XMin = 0.0#
                .XMax = 100.0#
                .XIntsOnly = 0
                .YMin = 0.0#
                .YMax = 100.0#
                .YIntsOnly = 1
            End With

            ' ReDim Order(8) gives nine slots, 0 to 8, and the loop fills them with the identity
            ' order 0,1,...,8.
            NumOrder = 8
            ReDim Order(NumOrder)
            For I = 0 To NumOrder
                Order(I) = I
            Next I

            ' Upper bound 1000 gives 1001 slots, numbered 0 to 1000. These arrays are only sized
            ' here; none of their entries are set.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)


            ' The plot area starts at 600 by 500 with a start angle of 90. Slice borders and slice
            ' fills start switched on, and the fill starts light blue.
            With PlotData
                .DataWidth = 600
                .DataHeight = 500
                .StartAngle = 90
                .SliceDirection = 0

                .ShowSliceBorder = 1
                AxisHelper.InitLineStyle(Enums._LineDirection.Horizontal, Color.Black, SliceBorder)

                .ShowSliceFill = 1
                SliceFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, Color.LightBlue, 0)


                GroupHelpers.InitializeValueGroups(2, 100, 0, 0, SliceOffset)
                GroupHelpers.InitializeValueGroups(1, 100, 100, 100, SliceSize)

                ' The background frame is configured here but stays hidden, because
                ' ShowBackgroundFrame is set to 0 below. The background fill and the interior fill
                ' are both white and fully opaque.
                .BackgroundFrame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 4, Color.Black)
                .BackgroundFrameAddEnds.SetActive(0)
                .BackgroundFill.Reset(Color.White)
                .InteriorFill.Reset(Color.White)
                .BackgroundTransparency = 0
                .InteriorTransparency = 0

                .ShowBackgroundFill = 1
                .ShowBackgroundFrame = 0
                .ShowInteriorFill = 1

            End With

            ExtraSymbols.Reset(1, Enums._ObjectNumType.One, Enums._ObjectFormatSource.Multiple, 1, Color.Red, 100, 0, 140, 80)


            ' NumSyms is the shared slot count for SliceText, the legend group order and group
            ' labels, the three custom label sets, and ConnectingLines. With 100, each array that
            ' uses it as its upper bound has 101 slots (0 to 100).
            NumSyms = 100
            ReDim SliceText(NumSyms)

            ' The graph size is set in its own block after the plot data block. The default size
            ' is 10000 wide by 7000 high.
            With PlotData
                .GraphSizeHeight = 7000
                .GraphSizeWidth = 10000
            End With

            ' The four margin slots are written in the order 2, 3, 0, 1. Slot 1 gets 15 and the
            ' other three get 12.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 15

            ' Slot 2 of each title gets its text and layout before ApplyDefaultTitles runs on the
            ' whole Labs structure.
            Labs.Title1(2).InitNormalText11(1, "Pie Chart")
            Labs.Title1(2).ApplyLayoutPreset(2)
            Labs.Title2(2).InitNormalText11(1, "Titles & Axes")
            Labs.Title2(2).ApplyLayoutPreset(2)

            LabelSetup.ApplyDefaultTitles(Labs)

            ' The legend starts inactive, with its frame hidden and its fill off. It has a 200 by
            ' 200 box and margins of 10 inside and 20 outside on all four sides.
            With Legend
                .Active = 0

                .ActiveOnlyIfMultiGroups = 0
                .NumColumns = 0
                .EntryDirection = 0

                ' NumEntryOrder = 3 gives four entries, 0 to 3, filled in identity order.
                .NumEntryOrder = 3
                ReDim .EntryOrder(.NumEntryOrder)
                For I = 0 To .NumEntryOrder
                    .EntryOrder(I) = I
                Next I

                .Fill.Reset(Color.White)
                .Frame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, Color.Black)
                .FrameAddEnds.SetActive(0)
                .Label.InitNormalText10(1, "Legend")
                .Label.ApplyLayoutPreset(5)
                .Label2.InitNormalText10(0, "")
                .Label2.ApplyLayoutPreset(5)
                .ShiftH = 0
                .ShiftV = 0
                .Width = 200
                .Height = 200
                .Inside = 0
                .ShowFill = 0
                .ShowFrame = Enums._LedgendFrameType.DoNotShow
                .ShowGroups = 1

                .MarginInsideBetweenColumns = 10
                .MarginInsideBetweenSymText = 7
                .MarginInside(3) = 10
                .MarginInside(0) = 10
                .MarginInside(1) = 10
                .MarginInside(2) = 10
                .Margin(3) = 20
                .Margin(0) = 20
                .Margin(1) = 20
                .Margin(2) = 20
                .SpacingAfter = 0
                .SpacingBefore = 5
                .Order = 0
                .Position = 10
                ' This second assignment to Inside replaces the 0 set a few lines earlier, so the
                ' legend ends up with the Off position.
                .Inside = Enums._LegendPosition.Off
                .Transparency = 0
                .GLabColorSource = Enums._LegendLabelColorSource.Text

                ' The loop starts at 1, so GroupOrder(0) keeps its default of 0. Slots 1 to 100
                ' hold their own index, for example GroupOrder(7) = 7.
                ReDim .GroupOrder(NumSyms)
                For I = 1 To NumSyms
                    .GroupOrder(I) = I
                Next I

                ' The loops below pass kind codes 1 to 4 to ConfigureLegendGroup, for group, text,
                ' value and symbol labels. Each loop runs from 0 to its own count inclusive: 101
                ' group labels, 12 text labels, 2 value labels and 2 symbol labels.
                .NumGLab = NumSyms
                ReDim .GroupLabels(.NumGLab)
                For I = 0 To .NumGLab
                    PlotRenderer3.ConfigureLegendGroup(1, I, .GroupLabels(I))
                Next I

                .GLabUseActualSymSize = 1

                .VertSpacingType = 1

                .GLabSymDisplayType = Enums._SymbolDisplayType.SymbolType
                .TLabColorSource = Enums._LegendLabelColorSource.Text
                .TLabWidthSource = 0

                .NumTLab = 11
                ReDim .TextLabels(.NumTLab)
                For I = 0 To .NumTLab
                    PlotRenderer3.ConfigureLegendGroup(2, I, .TextLabels(I))
                Next I

                .VLabColorSource = Enums._LegendLabelColorSource.Text
                .VLabWidthSource = 0
                .NumVLab = 1
                ReDim .ValueLabels2(.NumVLab)
                For I = 0 To .NumVLab
                    PlotRenderer3.ConfigureLegendGroup(3, I, .ValueLabels2(I))
                Next I

                .SLabColorSource = Enums._LegendLabelColorSource.Text
                .SLabUseActualSymSize = 1
                .SLabDisplayAsSquares = 0
                .NumSLab = 1
                ReDim .SymbolLabels(.NumSLab)
                For I = 0 To .NumSLab
                    PlotRenderer3.ConfigureLegendGroup(4, I, .SymbolLabels(I))
                Next I


                ' Only text labels 1 to 11 get strings, so slot 0 keeps whatever
                ' ConfigureLegendGroup gave it. Slots 1 to 5 match the five groups set in
                ' DataLimits.
                .TextLabels(1).TxT.Text = "Group 1"
                .TextLabels(2).TxT.Text = "Group 2"
                .TextLabels(3).TxT.Text = "Group 3"
                .TextLabels(4).TxT.Text = "Group 4"
                .TextLabels(5).TxT.Text = "Group 5"
                .TextLabels(6).TxT.Text = "Sum"
                .TextLabels(7).TxT.Text = "Percent"


                .TextLabels(8).TxT.Text = "Auto Legend "

                .TextLabels(9).TxT.Text = "Variable "

                .TextLabels(10).TxT.Text = "Actual Size"
                .TextLabels(11).TxT.Text = "Display Squares"

            End With


            ' All three label sets get the same size (NumSyms) and the same second argument, 6.
            ' They differ only in type: label, value or percent.
            LegendLabelsOut.ApplyDefaults(NumSyms, 6, Enums._CustomLabelType.Label)
            LegendLabelsValues.ApplyDefaults(NumSyms, 6, Enums._CustomLabelType.Value)
            LegendLabelsPercents.ApplyDefaults(NumSyms, 6, Enums._CustomLabelType.Percent)


            ' Connecting lines are switched on as a whole, but ShowGroups is 0. Each of the 101
            ' group lines is shown with a black, non-custom format. Every start and end reference
            ' and shift is zeroed.
            ConnectingLines.Active = 1
            ConnectingLines.ShowGroups = 0

            ConnectingLines.NumGLab = NumSyms

            ReDim ConnectingLines.GLine(ConnectingLines.NumGLab)
            For i = 0 To ConnectingLines.NumGLab
                ConnectingLines.GLine(i).Show = 1
                ConnectingLines.GLine(i).CustomFormat = 0
                ConnectingLines.GLine(i).LineFormat.ConfigureDetailed(Enums._ObjectNumType.One, Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
                ConnectingLines.GLine(i).CustomStart = 0
                ConnectingLines.GLine(i).StartReference = 0
                ConnectingLines.GLine(i).ShiftStartX = 0
                ConnectingLines.GLine(i).ShiftStartY = 0
                ConnectingLines.GLine(i).CustomEnd = 0
                ConnectingLines.GLine(i).EndReference = 0
                ConnectingLines.GLine(i).ShiftEndX = 0
                ConnectingLines.GLine(i).ShiftEndY = 0
            Next i


            ' ReDim Line(1) creates slots 0 and 1, but the loop runs from 1. Only Line(1) is
            ' configured, as a red line; Line(0) is left at its default.
            NumLines = 1
            ReDim Line(NumLines)
            For I = 1 To NumLines
                With Line(I)
                    .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
                End With
            Next I

            ' Both grid line sets get an inactive horizontal dark blue line in slot 1 and an
            ' inactive vertical dark red line in slot 0. Each has line ends enabled and no text.
            With GridLine1(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            ' All four extend values start at 0 while their active flags are set to 1.
            With Meta
                .iExtend(0) = 0
                .iExtend(1) = 0
                .iExtendActive(0) = 1
                .iExtendActive(1) = 1
                .iExtend(2) = 0
                .iExtend(3) = 0
                .iExtendActive(2) = 1
                .iExtendActive(3) = 1

            End With

            ' The four axes get identical base settings: inactive, major ticks 6 and minor ticks 3
            ' in black, and LogBaseId 8 with automatic log format. Line.Active = 0 comes after
            ' Line.Configure, so the axis line stays hidden whatever Configure sets.
            With Axis(0)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = Enums._AxisLogFormat.Auto
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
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
                .LogFormat = Enums._AxisLogFormat.Auto
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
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
                .LogFormat = Enums._AxisLogFormat.Auto
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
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
                .LogFormat = Enums._AxisLogFormat.Auto
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With


            ' Axes 0 and 1 are labelled as X axes and axes 2 and 3 as Y axes. Each pair uses
            ' different layout presets. The first argument, 0, is used here, while the titles and
            ' the legend label use 1.
            Axis(0).Label.InitNormalText11(0, "X Axis")
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0, "X Axis")
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0, "Y Axis")
            Axis(2).Label.ApplyLayoutPreset(9)
            Axis(3).Label.InitNormalText11(0, "Y Axis")
            Axis(3).Label.ApplyLayoutPreset(9)

            ' The reference scale starts with major count 5, major unit 10 and minor count 5, held
            ' between 0 and 100. NumRefs = 0 makes RefValue and RefLab one slot each, so index 0
            ' is valid and gets 0 and an empty label.
            With Axis(0)
                .Ref.Active = 0
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1

                .Ref.MajorList = ""


                .Ref.MinorType = 0
                .Ref.MinorCountIn = 5
                .Ref.MinorList = ""

                .Ref.ExtendMinorTicks = 1

                .Ref.MinHold = 0
                .Ref.MaxHold = 100

                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""

                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(4)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8

                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0#
                .Ref.RefLab(0) = ""
            End With
            ' Axis(1) starts from a Clone of Axis(0)'s reference settings. Its own changes are
            ' made afterwards: left alignment in both slots, and both the reference and its label
            ' switched off.
            Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = 0 'left
            Axis(1).Ref.Label.HortAlign(1) = 0 'left

            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0


            ' Axis(3) repeats the Axis(0) reference setup but uses layout preset 12 for its label.
            ' Axis(2) is then built from it in the same way as Axis(1) from Axis(0).
            With Axis(3)
                .Ref.Active = 0
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1

                .Ref.MinorType = 0
                .Ref.MinorCountIn = 5
                .Ref.MinorList = ""

                .Ref.ExtendMinorTicks = 1

                .Ref.MinHold = 0
                .Ref.MaxHold = 100

                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""

                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(12)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8

                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0#
                .Ref.RefLab(0) = ""

            End With

            Axis(2).Ref = Axis(3).Ref.Clone
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0


            ' The X axes (0, 1) use grid preset 0 and the Y axes (2, 3) use preset 1. Afterwards
            ' every major grid is switched off, while the minor grids keep whatever their preset
            ' set.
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


        End Sub


    End Structure

End Module
End Namespace
