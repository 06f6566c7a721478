' Resets a histogram plot structure to its starting settings, with SubType stored and also used to
' switch one grid line. ApplyDefaults first resets the axes and runs the initialisers of the
' legend, labels, data set and meta parts. It then writes, in order, the binning parameters,
' extent limits, draw order table, data frame, titles, legend, overlay curves, the four axes with
' their reference scales and grids, and the horizontal box and dot settings. Several parts are
' built by copying or presetting an earlier one, so the order of these blocks matters when
' editing.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module HistogramAxis
   Partial Public Structure HistogramType

      'Set to Bar Chart Defaults
      Public Sub ApplyDefaults(ByVal PlotType As Integer, ByVal SubType As Integer)
         ' ResetAxisParams runs before any Axis(n) field is written here, so every axis value
         ' assigned further down replaces whatever this call left in that field.
         PlotRenderer3.ResetAxisParams(3, Axis)
         ' ReDim without Preserve gives each array two fresh elements, indexes 0 and 1, and drops
         ' earlier grid line settings; both indexes are configured below.
         ReDim GridLine1(1), GridLine2(1)

         ' These initialisers run ahead of the assignments below, which index into
         ' PlotDataSet.Margin, Legend.MarginInside/Margin and Meta.iExtend without allocating
         ' those arrays in this routine.
         Legend.InitializeMargins()
         Labs.Initialize()
         PlotDataSet.AllocateArrays()
         ' As the saved-settings read (PlotDataType.LoadFromString) ends: LogScale and the X and Y
         ' indexes that Render writes the axis scales through.
         PlotDataSet.InitializeOrientation()
         Meta.AllocateArrays()
         ' SubType is kept in PlotSubType and is also read below to decide whether GridLine1(0) is
         ' active.
         Me.PlotSubType = SubType

         ' All three counts are assigned again in the data trace and normal curve blocks below
         ' with the same values; those later writes are the ones that stand, so a changed default
         ' must be made there too.
         NormalNumCalcs = 50
         DTraceNumCalcs = 50
         DTracePcntData = 40

         ' Binning starts from a count of 7 and a unit of 10, with the min and max strings left
         ' empty.
         HistoParameters.HistoType = 2
         HistoParameters.BinType = 0
         HistoParameters.BinCountIn = 7
         HistoParameters.BinNumMaxStr = ""
         HistoParameters.BinNumMinStr = ""
         HistoParameters.BinIntMinStr = ""
         HistoParameters.BinUnitType = 1
         HistoParameters.BinUnitIn = 10
         HistoParameters.CumulativeScale = 0
         HistoParameters.MaxUniques = 10
         HistoParameters.Faces = 1
         HistoParameters.Histo.ActiveFill = 1
         HistoParameters.Histo.ActiveLine = 1
         HistoParameters.HistoScale = 2
         HistoParameters.InteriorLines = 1
         ' NumGroups is 0, yet ReDim Group(0) still creates one element at index 0, which the next
         ' lines fill; the same pattern is used for every fill group in this routine.
         HistoParameters.Histo.FillG.NumGroups = 0
         ReDim HistoParameters.Histo.FillG.Group(0)
         HistoParameters.Histo.FillG.Group(0).Transparency = 0
         HistoParameters.Histo.FillG.Group(0).Fill.Reset(Color.Yellow)
         HistoParameters.Histo.Border.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Brown)

         ' Extents span X from 0 to 100 with one group of 40 points.
         ExtentLimits.Version = 0
         ExtentLimits.NumGroups = 1
         ExtentLimits.NumPointsPerGroup = 40
         ExtentLimits.XMin = 0
         ExtentLimits.XMax = 100
         ExtentLimits.XIntsOnly = 0

         ' ReDim's upper bound is inclusive, so Order holds 19 entries, indexes 0 to 18. Each
         ' value 0 to 18 appears once: entries 4 to 7 hold 10 to 13 and entries 8 to 13 hold 4 to
         ' 9, so the block 10..13 comes before 4..9 and all other entries equal their index.
         NumOrder = 18
         ReDim Order(NumOrder)
         Order(0) = 0
         Order(1) = 1
         Order(2) = 2
         Order(3) = 3
         Order(4) = 10
         Order(5) = 11
         Order(6) = 12
         Order(7) = 13
         Order(8) = 4
         Order(9) = 5
         Order(10) = 6
         Order(11) = 7
         Order(12) = 8
         Order(13) = 9
         Order(14) = 14
         Order(15) = 15
         Order(16) = 16
         Order(17) = 17
         Order(18) = 18

         ' Each array gets 1001 empty slots, indexes 0 to 1000.
         ReDim ExtraLines(1000), ExtraLineAddEnds(1000)

         ' The data area is 500 by 500; the frame is configured but ShowBackgroundFrame is 0,
         ' while both white fills are shown.
         PlotDataSet.DataWidth = 500
         PlotDataSet.DataHeight = 500
         PlotDataSet.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
         PlotDataSet.BackgroundFrameAddEnds.SetActive(0)
         PlotDataSet.BackgroundFill.Reset(Color.White)
         PlotDataSet.InteriorFill.Reset(Color.White)
         PlotDataSet.BackgroundTransparency = 0
         PlotDataSet.InteriorTransparency = 0
         PlotDataSet.ShowBackgroundFill = 1
         PlotDataSet.ShowBackgroundFrame = 0
         PlotDataSet.ShowInteriorFill = 1

         ' Margins are written out of index order but each index 0 to 3 gets exactly one value: 0
         ' is 12, 1 is 28, 2 is 12, 3 is 20.
         PlotDataSet.Margin(2) = 12
         PlotDataSet.Margin(3) = 20
         PlotDataSet.Margin(0) = 12
         PlotDataSet.Margin(1) = 28

         ' Title1(2) gets flag 1 and a string-table text and Title2(2) flag 0 with empty text, the
         ' same 1/0 pattern the active and inactive axis labels use below.
         With Labs.Title1(2)
            .InitNormalText11(1, StringTable.ReadString(564964))
            .ApplyLayoutPreset(2)
         End With
         With Labs.Title2(2)
            .InitNormalText11(0, "")
            .ApplyLayoutPreset(2)
         End With
         LabelSetup.ApplyDefaultTitles(Labs)

         With Legend                                         'Legend
            ' Active is 0, but ActiveOnlyIfMultiGroups is set to 1.
            .Active = 0
            .ActiveOnlyIfMultiGroups = 1
            .NumColumns = 0
            .EntryDirection = 0
            ' NumEntryOrder 5 gives six slots, 0 to 5, and the loop stores each slot's own index
            ' in it.
            .NumEntryOrder = 5
            ReDim .EntryOrder(.NumEntryOrder)
            Dim g As Integer
            For g = 0 To .NumEntryOrder
               .EntryOrder(g) = g
            Next
            .Fill.Reset(Color.White)
            .Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            .FrameAddEnds.SetActive(0)
            .Label.InitPlainText8(1, StringTable.ReadString(564978))
            .Label2.InitPlainText8(0, StringTable.ReadString(25166))
            .Label.ApplyLayoutPreset(5)
            .Label2.ApplyLayoutPreset(5)
            .ShiftH = 0
            .ShiftV = 0
            .Width = 200
            .Height = 200
            .Inside = 0
            .ShowFill = 0
            .ShowFrame = 1
            .ShowGroups = 0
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
            .SpacingBefore = 0
            .Order = 0
            .Position = 9
            .Inside = 0
            .Transparency = 0

            .GLabColorSource = 0
            ' GroupOrder has NumSyms + 1 slots but the loop fills 1 to NumSyms, so slot 0 keeps
            ' its default; if NumSyms is 0 the loop body does not run.
            ReDim .GroupOrder(NumSyms)
            Dim i As Integer
            For i = 1 To NumSyms
               .GroupOrder(i) = i
            Next
            ' Each legend label array is sized count + 1 and every slot, including 0, is passed to
            ' ConfigureLegendGroup with a kind code: 1 for group, 2 for text, 3 for value and 4
            ' for symbol labels. With NumGLab 0, one group label exists.
            .NumGLab = 0
            ReDim .GroupLabels(.NumGLab)
            Dim j As Integer
            For j = 0 To .NumGLab
               PlotRenderer3.ConfigureLegendGroup(1, j, .GroupLabels(j))
            Next
            .GLabUseActualSymSize = 1
            .VertSpacingType = 1
            .GLabSymDisplayType = 1

            .TLabColorSource = 0
            .TLabWidthSource = 0
            ' NumTLab 5 gives slots 0 to 5; the texts set after the loops fill only slots 1 to 5.
            .NumTLab = 5
            ReDim .TextLabels(.NumTLab)
            Dim m As Integer
            For m = 0 To .NumTLab
               PlotRenderer3.ConfigureLegendGroup(2, m, .TextLabels(m))
            Next

            .VLabColorSource = 0
            .VLabWidthSource = 0
            .NumVLab = 1
            ReDim .ValueLabels2(.NumVLab)
            Dim n As Integer
            For n = 0 To .NumVLab
               PlotRenderer3.ConfigureLegendGroup(3, n, .ValueLabels2(n))
            Next

            .SLabColorSource = 0
            .SLabUseActualSymSize = 1
            .SLabDisplayAsSquares = 0
            .NumSLab = 0
            ReDim .SymbolLabels(.NumSLab)
            Dim o As Integer
            For o = 0 To .NumSLab
               PlotRenderer3.ConfigureLegendGroup(4, o, .SymbolLabels(o))
            Next
            ' These texts are written after the ConfigureLegendGroup pass over TextLabels, and
            ' slot 0 receives no text in this routine.
            .TextLabels(1).TxT.Text = StringTable.ReadString(39448)
            .TextLabels(2).TxT.Text = StringTable.ReadString(39416)
            .TextLabels(3).TxT.Text = StringTable.ReadString(205089)
            .TextLabels(4).TxT.Text = StringTable.ReadString(205124)
            .TextLabels(5).TxT.Text = StringTable.ReadString(207229)
         End With

         ' ReDim Line(1) makes indexes 0 and 1, but the loop starts at 1, so only Line(1) is
         ' configured here.
         NumLines = 1
         ReDim Line(NumLines)
         Dim r As Integer
         For r = 1 To NumLines
            With Line(r)
               .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            End With
         Next

         ' The data bar is turned off on all four axes.
         Axis(0).DataBar.Active = 0
         Axis(1).DataBar.Active = 0
         Axis(2).DataBar.Active = 0
         Axis(3).DataBar.Active = 0
         With GridLine1(1)                                 'Vertical Major
            .Active = 0
            .Txt = ""
            .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
            .LineAddEnds.SetActive(0)
         End With
         With GridLine2(1)                                 'Vertical Major
            .Active = 0
            .Txt = ""
            .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
            .LineAddEnds.SetActive(0)
         End With
         ' SubType 0 turns this grid line off and 1 turns it on; any other value matches neither
         ' case, so Active is not assigned here.
         With GridLine1(0)                                 'Horizontal Major
            Select Case SubType
               Case 0 : .Active = 0
               Case 1 : .Active = 1
            End Select
            .Txt = ""
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
            .LineAddEnds.SetActive(0)
         End With
         With GridLine2(0)                                 'Vertical Major
            .Active = 0
            .Txt = ""
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
            .LineAddEnds.SetActive(0)
         End With

         ' The data trace, frequency polygon and normal curve blocks share one shape: fill and
         ' line off, one fill group at transparency 90, and a border of width 2.
         DTraceLine.ActiveFill = 0                             'Data Trace Line
         DTraceLine.ActiveLine = 0
         DTraceLine.FillG.NumGroups = 0
         ReDim DTraceLine.FillG.Group(0)
         DTraceLine.FillG.Group(0).Fill.Reset(Color.Blue)
         DTraceLine.FillG.Group(0).Transparency = 90
         DTraceLine.Border.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 2, Color.Navy)
         DTraceLine.Border.LineAddEnds.SetActive(0)
         DTraceNumCalcs = 50
         DTracePcntData = 40

         FreqPoly.ActiveFill = 0
         FreqPoly.ActiveLine = 0
         FreqPoly.FillG.NumGroups = 0
         ReDim FreqPoly.FillG.Group(0)
         FreqPoly.FillG.Group(0).Fill.Reset(Color.Purple)
         FreqPoly.FillG.Group(0).Transparency = 90
         FreqPoly.Border.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 2, Color.Purple)
         FreqPoly.Border.LineAddEnds.SetActive(0)

         Normal.ActiveFill = 0
         Normal.ActiveLine = 0
         Normal.FillG.NumGroups = 0
         ReDim Normal.FillG.Group(0)
         Normal.FillG.Group(0).Fill.Reset(Color.LimeGreen)
         Normal.FillG.Group(0).Transparency = 90
         Normal.Border.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 2, Color.DarkGreen)
         Normal.Border.LineAddEnds.SetActive(0)
         NormalNumCalcs = 50

         ' The mean line is off; its single fill group gets a colour, but no transparency is set
         ' here.
         With MeanLineHort
            .ActiveLine = 0
            .Border.Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .Border.LineAddEnds.SetActive(0)
            .FillG.NumGroups = 0
            ReDim .FillG.Group(0)
            .FillG.Group(0).Fill.Reset(Color.Purple)
         End With

         ' iExtend(0) is 5 and indexes 1 to 3 are 0, while all four extend flags are set to 1.
         Meta.iExtend(0) = 5
         Meta.iExtend(1) = 0
         Meta.iExtendActive(0) = 1
         Meta.iExtendActive(1) = 1
         Meta.iExtend(2) = 0
         Meta.iExtend(3) = 0
         Meta.iExtendActive(2) = 1
         Meta.iExtendActive(3) = 1

         ' Only the left Y axis and the bottom X axis are active, with their lines and major ticks
         ' on (first ConfigureDefault argument 1); the right and top axes have both set to 0.
         With Axis(0)                                      'Y Axis, Left
            .Active = 1
            .CrossesAxis = ""
            .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
            .Scale = 1
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 1
         End With
         With Axis(1)                                      'Y Axis, Right
            .Active = 0
            .CrossesAxis = ""
            .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
            .Scale = 1
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 0
         End With
         With Axis(2)                                      'X Axis, Top
            .Active = 0
            .CrossesAxis = ""
            .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
            .Scale = 1
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 0
         End With
         With Axis(3)                                      'X Axis, Bottom
            .Active = 1
            .CrossesAxis = ""
            .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
            .Scale = 1
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 1
         End With

         ' The right and top labels reuse the left and bottom texts but get flag 0, matching their
         ' inactive axes.
         Axis(0).Label.InitPlainText8(1, StringTable.ReadString(207165))         'Y Axis, Left
         Axis(0).Label.ApplyLayoutPreset(6)
         Axis(1).Label.InitPlainText8(0, StringTable.ReadString(207165))         'Y Axis, Right
         Axis(1).Label.ApplyLayoutPreset(7)
         Axis(2).Label.InitPlainText8(0, StringTable.ReadString(564971))         'X Axis, Top
         Axis(2).Label.ApplyLayoutPreset(9)
         Axis(3).Label.InitPlainText8(1, StringTable.ReadString(564971))         'X Axis, Bottom
         Axis(3).Label.ApplyLayoutPreset(9)
         ' Of the two reference blocks, only the Y one sets MinHold from the string table and
         ' assigns MajorList. NumRefs 0 still leaves one RefValue and RefLab slot at index 0.
         With Axis(0).Ref                      'Y Axis, Left
            .Active = 1
            .MajorType = 0
            .MajorCountIn = 5
            .MajorUnitIn = 10
            .MajorUnitType = 1
            .MajorList = ""
            .MinorType = 0
            .MinorCountIn = 5
            .MinorList = ""
            .ExtendMinorTicks = 1
            .MinHold = StringTable.ReadString(5922)
            .MaxHold = ""
            .MaxLineStr = ""
            .MaxRefPtStr = ""
            .MinLineStr = ""
            .MinRefPtStr = ""
            .Label.InitPlainText8(1, "")
            .Label.ApplyLayoutPreset(12)
            .Format.SetDefaults(0)
            .Characters = 8
            .NumRefs = 0
            ReDim .RefValue(.NumRefs), .RefLab(.NumRefs)
            .RefValue(0) = 0
            .RefLab(0) = ""
         End With
         ' Axis(1).Ref is taken from Axis(0).Ref.Clone after the block above has run, so it starts
         ' from every value set there; only the alignment and the active flags are then changed.
         Axis(1).Ref = CType(Axis(0).Ref.Clone, LegendStructures.RefStructure)      'Y Axis, Right
         Axis(1).Ref.Label.HortAlign(0) = 0
         Axis(1).Ref.Label.HortAlign(1) = 0
         Axis(1).Ref.Active = 0
         Axis(1).Ref.Label.Active = 0
         ' Unlike the Y block, MajorList is not assigned here, so it keeps whatever value it
         ' already had.
         With Axis(3).Ref                      'X Axis, Bottom
            .Active = 1
            .MajorType = 0
            .MajorCountIn = 5
            .MajorUnitIn = 10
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
            .Label.InitPlainText8(1, "")
            .Label.ApplyLayoutPreset(12)
            .Format.SetDefaults(0)
            .Characters = 8
            .NumRefs = 0
            ReDim .RefValue(.NumRefs), .RefLab(.NumRefs)
            .RefValue(0) = 0
            .RefLab(0) = ""
         End With
         ' Built the same way as the right axis: cloned after the bottom block is complete, then
         ' switched off with its label.
         Axis(2).Ref = CType(Axis(3).Ref.Clone, LegendStructures.RefStructure)      'X Axis, Top
         Axis(2).Ref.Active = 0
         Axis(2).Ref.Label.Active = 0

         'Defaults for Grids
         Axis(0).GridMajor.ApplyPreset(0)
         ' Grid preset 0 is applied to both Y axes and preset 1 to both X axes, each for major and
         ' minor grids.
         Axis(0).GridMinor.ApplyPreset(0)
         Axis(1).GridMajor.ApplyPreset(0)
         Axis(1).GridMinor.ApplyPreset(0)
         Axis(2).GridMajor.ApplyPreset(1)
         Axis(2).GridMinor.ApplyPreset(1)
         Axis(3).GridMajor.ApplyPreset(1)
         Axis(3).GridMinor.ApplyPreset(1)

         'Defaults for the Box Plot Horizontal 
         BorderBoxHort.InitializeDefaults(1)
         ' InitializeDefaults runs first, and the fields set after it replace its values for group
         ' type and colour sources; BoxFillColorSource is written twice with the same value.
         BorderBoxHort.GroupType = 1
         BorderBoxHort.BoxFillColorSource = 0
         BorderBoxHort.BoxFillColorSource = 0
         BorderBoxHort.MedianColorSource = 0
         BorderBoxHort.FenceColorSource = 0
         BorderDotHort.ApplyDefaults(1)
         BorderDotHort.GroupType = 1
         BorderDotHort.DotColorSource = 0

         ' Two slots, 0 and 1, each holding its own index.
         ReDim BorderOrderHort(1)
         Dim z As Integer
         For z = 0 To 1
            BorderOrderHort(z) = z
         Next z
      End Sub
   End Structure

End Module
End Namespace
