' Resets a probability-plot definition to its defaults for a given sub-type, by assigning the
' structure's fields one after another. The sub-type decides three things: the format source and
' group count used for the extra limits and symbols, the main title text, and whether axes 0 and 1
' get a log or linear scale. Arrays are reallocated before they are indexed: axis parameters, grid
' lines, plot data, meta, order and the legend arrays. Some steps depend on earlier ones. NumSyms
' must be set before the legend group arrays are sized. Axis(0) and Axis(3) reference settings
' must be complete before Axis(1) and Axis(2) are cloned from them.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend Module AxisLabelRenderer
    Partial Public Structure ProbPlotType

        ''' <summary>
        ''' Stores subType in ProbPlotSubType, which three Select Case blocks below read. Any
        ''' integer is accepted; a value that no Case names falls to the default branches.
        ''' </summary>
        Friend Sub Initialize(subType As Integer)
            Version = 2013
            ProbPlotSubType = subType
            ' Runs before any Axis(...) access below, which uses indices 0 through 3.
            PlotRenderer3.ResetAxisParams(3, Axis)
            ' Upper bound 1 gives indices 0 and 1 in each grid-line array. Index 0 is configured
            ' further down as a vertical dark-red line and index 1 as a horizontal dark-blue line.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            Labs.Initialize()
            PlotData.AllocateArrays()
            Meta.AllocateArrays()
            ' Extra-limit defaults are 100 points per group and a Y range from 0 to 100; NumGroups
            ' is chosen by the sub-type switch that follows.
            ExLimits.Version = 0
            ExLimits.NumPointsPerGroup = 100
            ExLimits.YMin = 0.0
            ExLimits.YMax = 100.0
            ExLimits.YIntsOnly = 0
            ' Example of the switch: sub-type 0 or 3 gives formatSource 2 with 3 groups. Sub-type
            ' 21 takes the ">= 20" branch and gives the same result. Sub-types 1, 2, 19 or any
            ' negative value give formatSource 0 with 1 group. formatSource is later cast to
            ' _ObjectFormatSource for both symbol sets.
            Dim formatSource As Integer
            Select Case ProbPlotSubType
                Case 0, 3
                    formatSource = 2
                    ExLimits.NumGroups = 3
                Case Else
                    If ProbPlotSubType >= 20 Then
                        formatSource = 2
                        ExLimits.NumGroups = 3
                    Else
                        formatSource = 0
                        ExLimits.NumGroups = 1
                    End If
            End Select
            ProbParams.Version = 0
            ProbParams.AxisScale = 0
            ProbParams.Distribution = 1
            ' ShapeParm and Prcntc are kept as strings. CStr formats a Double with the current
            ' culture, so the decimal separator in Prcntc can vary between machines.
            ProbParams.ShapeParm = CStr(1)
            ProbParams.Prcntc = CStr(0.33333333)
            ' Order is sized to NumOrder, so it has 19 entries, indices 0 to 18. Each entry ends
            ' up holding its own index.
            NumOrder = 18
            ReDim Order(NumOrder)
            Order(0) = 0
            Order(1) = 1
            Order(2) = 2
            Order(3) = 3
            Order(4) = 4
            Order(5) = 5
            Order(6) = 6
            Order(7) = 7
            Order(8) = 8
            Order(9) = 9
            Order(10) = 10
            Order(11) = 11
            Order(12) = 12
            Order(13) = 13
            Order(14) = 14
            Order(15) = 15
            Order(16) = 16
            Order(17) = 17
            Order(18) = 18
            ' scaleType is only assigned by the third sub-type switch further down. It is first
            ' read when Axis(0) is configured, which comes after that switch.
            Dim scaleType As _AxisScale
            For orderIndex As Integer = 0 To NumOrder
                Order(orderIndex) = orderIndex
            Next
            ' Upper bound 1000 gives 1001 slots, indices 0 to 1000, in both extra-line arrays,
            ' which are kept the same length.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)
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
            ' Main symbols are numbered per group with white colour. Extra symbols use a single
            ' object with red colour. Both take their format source from the sub-type choice made
            ' above.
            Symbols.Reset(1, _ObjectNumType.Group, CType(formatSource, _ObjectFormatSource), 0, Color.White, 100.0F, 1, 140, 80)
            ExtraSymbols.Reset(1, _ObjectNumType.One, CType(formatSource, _ObjectFormatSource), 1, Color.Red, 100.0F, 0, 140, 80)
            ' NumSyms sets the size of Legend.GroupOrder and Legend.GroupLabels below, so it has
            ' to be assigned before the legend block.
            NumSyms = GlobalSettings.DefaultStartIndex
            DataLabel.Active = 0
            DataLabelPosition = 4
            DataLabel.InitPlainText8(0, "")
            ' Plot margins are indexed 0 to 3. Index 1 gets 30 and the other three get 12.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 30
            DataLabel.ApplyLayoutPreset(14)
            DataLabelOverrideColor = 0
            DataLabelOverrideSize = 0
            ' Only sub-type 1 gets a different main title string. Sub-types 0, 2, 3 and every
            ' other value read the same string.
            Select Case ProbPlotSubType
                Case 1
                    With Labs.Title1(2)
                        .InitNormalText11(1, StringTable.ReadString(570453))
                    End With
                Case 0, 2, 3
                    With Labs.Title1(2)
                        .InitNormalText11(1, StringTable.ReadString(564964))
                    End With
                Case Else
                    With Labs.Title1(2)
                        .InitNormalText11(1, StringTable.ReadString(564964))
                    End With
            End Select
            ' The layout preset is applied after the title text is set, and before the default
            ' titles are applied to Labs.
            Labs.Title1(2).ApplyLayoutPreset(13)
            Labs.Title2(2).InitNormalText11(0, "")
            Labs.Title2(2).ApplyLayoutPreset(2)
            LabelSetup.ApplyDefaultTitles(Labs)
            Legend.Active = 1
            Legend.ActiveOnlyIfMultiGroups = 1
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            ' NumEntryOrder 3 gives EntryOrder four entries, 0 to 3, each set to its own index by
            ' the loop.
            Legend.NumEntryOrder = 3
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For entryIndex As Integer = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(entryIndex) = entryIndex
            Next
            Legend.Fill.Reset(Color.White)
            Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Legend.FrameAddEnds.SetActive(0)
            Legend.Label.InitNormalText10(1, StringTable.ReadString(564978))
            Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
            Legend.Label.ApplyLayoutPreset(5)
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
            Legend.Order = 0
            Legend.Position = 10
            Legend.Inside = 0
            Legend.Transparency = 0
            Legend.GLabColorSource = 0
            ' GroupOrder has indices 0 to NumSyms, but the loop starts at 1, so index 0 keeps its
            ' ReDim default of 0. With NumSyms = 3, GroupOrder becomes {0, 1, 2, 3}. With NumSyms
            ' = 0 the loop body never runs.
            ReDim Legend.GroupOrder(NumSyms)
            For groupIndex As Integer = 1 To NumSyms
                Legend.GroupOrder(groupIndex) = groupIndex
            Next
            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            ' Each of the four legend label arrays is filled through ConfigureLegendGroup. The
            ' first argument is 1 for group labels, 2 for text labels, 3 for value labels and 4
            ' for symbol labels. Every loop covers index 0 through its count inclusive.
            For groupLabelIndex As Integer = 0 To Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, groupLabelIndex, Legend.GroupLabels(groupLabelIndex))
            Next
            Legend.GLabUseActualSymSize = 1
            Legend.VertSpacingType = 1
            Legend.GLabSymDisplayType = 0
            Legend.TLabColorSource = 0
            Legend.TLabWidthSource = 0
            Legend.NumTLab = 4
            ReDim Legend.TextLabels(Legend.NumTLab)
            For textLabelIndex As Integer = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, textLabelIndex, Legend.TextLabels(textLabelIndex))
            Next
            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For valueLabelIndex As Integer = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, valueLabelIndex, Legend.ValueLabels2(valueLabelIndex))
            Next
            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For symbolLabelIndex As Integer = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, symbolLabelIndex, Legend.SymbolLabels(symbolLabelIndex))
            Next
            ' Text labels 1 to 4 get their texts here, after ConfigureLegendGroup has filled them;
            ' index 0 keeps only what that call set.
            Legend.TextLabels(1).TxT.Text = StringTable.ReadString(567382)
            Legend.TextLabels(2).TxT.Text = StringTable.ReadString(567397)
            Legend.TextLabels(3).TxT.Text = StringTable.ReadString(567417)
            Legend.TextLabels(4).TxT.Text = StringTable.ReadString(108328)
            ' Line gets indices 0 and 1, but the loop starts at 1, so only Line(1) is configured
            ' and Line(0) stays at its ReDim default.
            NumLines = 1
            ReDim Line(NumLines)
            For lineIndex As Integer = 1 To NumLines
                With Line(lineIndex)
                    .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
                End With
            Next
            Axis(0).DataBar.Active = 0
            Axis(1).DataBar.Active = 0
            Axis(2).DataBar.Active = 0
            Axis(3).DataBar.Active = 0
            ' All four grid lines start inactive with empty text and with add-ends enabled.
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
            ' Of the four line overlays, only the regression line starts active. The residual,
            ' confidence and connecting lines are configured but off. The confidence line uses 50
            ' calculation points and alpha 0.05.
            RegLine.Active = 1
            RegLine.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RegLine.LineAddEnds.SetActive(0)
            RegLine.Option1 = 1
            ResidLine.Active = 0
            ResidLine.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ResidLine.LineAddEnds.SetActive(1)
            ConfLineIndicator.Active = 0
            ConfLineIndicator.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ConfLineIndicator.LineAddEnds.SetActive(0)
            ConfLineIndicator.NumCalcs = 50
            ConfLineIndicator.Alpha = 0.05
            ConnLine.Active = 0
            ConnLine.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ConnLine.LineAddEnds.SetActive(0)
            ConnLine.Option1 = 1
            ' Every Meta extend index 0 to 3 gets value 0 and active flag 1.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1
            ' Only sub-types 21 and 27 give a log scale. Other sub-types of 20 or more still take
            ' the ">= 20" branch in the first switch, but they get a linear scale here. The scale
            ' applies to Axis(0) and Axis(1); Axis(2) and Axis(3) set Scale = 1 directly whatever
            ' the sub-type.
            Select Case ProbPlotSubType
                Case 21, 27
                    scaleType = _AxisScale.Log
                Case Else
                    scaleType = _AxisScale.Linear
            End Select
            ' Axes 0 and 3 are active, with their lines shown and a first major-tick argument of
            ' 1. Axes 1 and 2 are inactive, with their lines hidden and that argument set to 0.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.Configure(1, 1, 6, 0, Color.Black)
                .TickMinor.Configure(0, 1, 3, 0, Color.Black)
                .Scale = scaleType
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.Configure(0, 1, 6, 0, Color.Black)
                .TickMinor.Configure(0, 1, 3, 0, Color.Black)
                .Scale = scaleType
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.Configure(0, 1, 6, 0, Color.Black)
                .TickMinor.Configure(0, 1, 3, 0, Color.Black)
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
                .TickMajor.Configure(1, 1, 6, 0, Color.Black)
                .TickMinor.Configure(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            ' Axes 0 and 1 share one label string and axes 2 and 3 share another. The first
            ' argument is 1 on the two active axes and 0 on the two inactive ones.
            Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(9)
            Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(9)
            ' The Axis(0) reference settings must be complete here, because Axis(1) is cloned from
            ' them right after this block. Single-entry RefValue and RefLab arrays are allocated,
            ' with NumRefs = 0.
            With Axis(0)
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorList = StringTable.ReadString(570558)
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10.0
                .Ref.MajorUnitType = 1
                .Ref.MajorList = ""
                .Ref.MinorType = 0
                .Ref.MinorCountIn = 1
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = 1
                .Ref.MinHold = ""
                .Ref.MaxHold = ""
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
                .Ref.RefValue(0) = 0.0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(1) starts from Axis(0)'s reference settings via Clone. Its horizontal alignment
            ' and its active flags are then overridden. This line has to stay after the Axis(0)
            ' block.
            Axis(1).Ref = CType(Axis(0).Ref.Clone(), RefStructure)
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 0
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0
            ' Axis(3) matches Axis(0)'s reference block except for MajorType 3 instead of 0 and
            ' layout preset 12 instead of 4. Unlike Axis(0), its MajorList keeps the string-table
            ' text.
            With Axis(3)
                .Ref.Active = 1
                .Ref.MajorType = 3
                .Ref.MajorList = StringTable.ReadString(570558)
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10.0
                .Ref.MajorUnitType = 1
                .Ref.MinorType = 0
                .Ref.MinorCountIn = 1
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
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(2) is cloned from Axis(3) in the same way, then deactivated along with its
            ' reference label.
            Axis(2).Ref = CType(Axis(3).Ref.Clone(), RefStructure)
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0
            ' Grid preset 0 is applied to axes 0 and 1, and preset 1 to axes 2 and 3, for both
            ' major and minor grids.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)
            ' Each border-type default call passes 1 for the horizontal instance and 0 for the
            ' vertical one.
            BorderBoxHort.InitializeDefaults(1)
            BorderBoxVert.InitializeDefaults(0)
            BorderDotHort.ApplyDefaults(1)
            BorderDotVert.ApplyDefaults(0)
            BorderDTraceHort.SetDefaults(1)
            BorderDTraceVert.SetDefaults(0)
            BorderHistoHort.SetDefaults(1)
            BorderHistoVert.SetDefaults(0)
            ' Both border order arrays get four entries, 0 to 3, each holding its own index.
            ReDim BorderOrderHort(3)
            For hortIndex As Integer = 0 To 3
                BorderOrderHort(hortIndex) = hortIndex
            Next
            ReDim BorderOrderVert(3)
            For vertIndex As Integer = 0 To 3
                BorderOrderVert(vertIndex) = vertIndex
            Next
        End Sub

    End Structure

End Module
End Namespace
