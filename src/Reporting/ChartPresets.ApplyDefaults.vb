' Fills one QCPlotType value with a complete default chart description: symbols, per-series plot
' lines, data labels, plot frame, titles, legend, gridlines and four axes. ApplyDefaults first
' calls [Default]() and several allocation helpers, then sets the fields it cares about. Those
' later assignments are the values that remain. Two pieces of existing state steer the result.
' DataType chooses which series are active and which strings fill the titles and legend text
' labels, and DataBounds supplies the initial extents. NumSyms is fixed at 3 early and later sizes
' the legend group arrays, so the group label texts for indexes 1 to 3 rely on it.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend Module ChartPresets

    Partial Friend Structure QCPlotType
        ''' <summary>
        ''' DataType and DataBounds are read but never assigned in this method, so their values on
        ''' entry shape the defaults chosen here.
        ''' </summary>
        Friend Sub ApplyDefaults()
            ' Assigned before [Default]() runs and reused further down to size Legend.GroupOrder
            ' and Legend.GroupLabels. Below 3, GroupLabels(2) or GroupLabels(3) would be out of
            ' range when their texts are set.
            NumSyms = 3
            [Default]()
            ShowMeanSymbols = _YesNo.Yes
            ' The in-control and out-of-control mean symbols share one shape and differ only by
            ' color, green versus red.
            AxisHelper.ConfigureSymbol(InControlSymbol, _SymbolShapes.Untitled3, Color.Green)
            AxisHelper.ConfigureSymbol(OutofControlSymbol, _SymbolShapes.Untitled3, Color.Red)
            ShowRawDataSymbols = _YesNo.No
            ' Raw data symbols are hidden by the line above but still get a shape, size 35 and
            ' color, so turning them on shows a fully defined symbol.
            AxisHelper.ConfigureSymbol(RawDataSymbol, _SymbolShapes.CircleSymbol, 35.0F, Color.Black)
            LineValLabs.Active = _YesNo.Yes
            LineValLabs.RefType = _RefValGroupType.None
            LineValLabs.Format.SetDefaults(0)
            ' With NumRefVals at 0 the ReDim below gives a single slot, index 0, which is the only
            ' entry initialized, with empty text.
            LineValLabs.NumRefVals = 0
            ReDim LineValLabs.RefVals(LineValLabs.NumRefVals)
            LineValLabs.RefVals(0).RefValTxt.InitNormalText10(1, "")
            LineValLabs.RefVals(0).RefValTxt.ApplyLayoutPreset(16)
            '
            ReDim PlotLines(NumPlotLines)
            ' The ReDim above makes indexes 0 through NumPlotLines, but the loop starts at 1, so
            ' slot 0 is left as allocated. Every series starts inactive and each Case may switch
            ' its own back on. PointSymbolOne, Two and Four are always active, and Five and Eight
            ' only for ScaleKindThree data. The rest stay off but still receive a color.
            For LineType As PlotLineIndex = 1 To NumPlotLines
                With PlotLines(LineType)
                    .PlotLine.Active = _YesNo.No
                    Dim theColor As Color
                    Select Case LineType
                        Case PlotLineIndex.PointSymbolOne
                            .PlotLine.Active = _YesNo.Yes
                            theColor = Color.Blue
                        Case PlotLineIndex.PointSymbolTwo
                            .PlotLine.Active = _YesNo.Yes
                            theColor = Color.Black
                        Case PlotLineIndex.PointSymbolThree
                            theColor = Color.Red
                        Case PlotLineIndex.PointSymbolFour
                            .PlotLine.Active = _YesNo.Yes
                            theColor = Color.Green
                        Case PlotLineIndex.PointSymbolFive
                            ' Only for ScaleKindThree data does this series show. For every other
                            ' DataType it keeps the inactive state set at the top of the loop
                            ' body.
                            If DataType = DataKind.ScaleKindThree Then .PlotLine.Active = _YesNo.Yes
                            theColor = Color.Orange
                        Case PlotLineIndex.PointSymbolNine
                            theColor = Color.Red
                        Case PlotLineIndex.PointSymbolSix
                            theColor = Color.Green
                        Case PlotLineIndex.PointSymbolSeven
                            theColor = Color.Blue
                        Case PlotLineIndex.PointSymbolEight
                            If DataType = DataKind.ScaleKindThree Then .PlotLine.Active = _YesNo.Yes
                            theColor = Color.Purple
                    End Select
                    '
                    .PlotLine.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, theColor)
                    .PlotLine.LineAddEnds.SetActive(0)
                    '
                    .PlotLineShade.Active = _YesNo.No
                    ' The shade is switched off but initialized with the same color as its line
                    ' and a value of 80, so enabling it later matches the series.
                    .PlotLineShade.Initialize(_ObjectNumType.One, _ObjectFormatSource.SingleBase, theColor, 80)
                End With
            Next
            '
            DataLabelPosition = LabelPlacement.LimitKindThree
            DataLabel.InitPlainText8(0, "")
            DataLabel.ApplyLayoutPreset(14)
            DataLabel.Active = 1
            ShowLabelOutsideLimits = _YesNo.Yes
            ShowLabelRuns = _YesNo.No
            DataPointLabelPosition = LabelPlacement.LimitKindOne
            DataPointLabel.InitPlainText8(0, "")
            DataPointLabel.ApplyLayoutPreset(14)
            DataPointLabel.Active = 1
            ' All four Axis entries, indexes 0 to 3, are set field by field near the end of the
            ' method, after this reset.
            PlotRenderer3.ResetAxisParams(3, Axis)
            ' Each gridline array gets two slots. Further down, index 1 becomes a horizontal dark
            ' blue line and index 0 a vertical dark red one.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            ReDim GridLineStage(1)
            Legend.InitializeMargins()
            Labs.AllocateArrays()
            ' The PD assignments further down run after this call, so they decide the final values
            ' of the frame fields they touch.
            InitializePlotFrame(PD)
            Meta.AllocateArrays()
            Ex.Custom = 0
            ' Each extent copies the matching DataBounds value unless it equals -1.7E+308, in
            ' which case a fixed fallback is used: 50 for the maxima, 0 for the minima. For
            ' example YMax = 120 is kept, while YMax = -1.7E+308 yields 50.
            Ex.YMax = If(DataBounds.YMax <> -1.7E+308, DataBounds.YMax, 50.0)
            Ex.YMin = If(DataBounds.YMin <> -1.7E+308, DataBounds.YMin, 0.0)
            Ex.XMax = If(DataBounds.XMax <> -1.7E+308, DataBounds.XMax, 50.0)
            Ex.XMin = If(DataBounds.XMin <> -1.7E+308, DataBounds.XMin, 0.0)
            ' Order becomes the identity map over indexes 0 to 19 (20 entries).
            ' CreateOrderDisplayed runs only once it is filled.
            NumOrder = 19
            ReDim Order(NumOrder)
            For I As Int32 = 0 To NumOrder
                Order(I) = I
            Next I
            CreateOrderDisplayed()
            ' ExtraLines and ExtraLineAddEnds each get 1001 slots, indexes 0 to 1000.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)
            '
            PD.DataHeight = 500
            ' Width follows height at a 3:2 ratio: 1.5 * 500 gives 750.
            PD.DataWidth = CInt(1.5 * PD.DataHeight)
            PD.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
            PD.BackgroundFrameAddEnds.SetActive(0)
            PD.BackgroundFill.Reset(Color.White)
            PD.InteriorFill.Reset(Color.White)
            PD.BackgroundTransparency = 0
            PD.InteriorTransparency = 0
            ' Background and interior fills are shown. The background frame, though configured 4
            ' wide in black, stays hidden.
            PD.ShowBackgroundFill = 1
            PD.ShowBackgroundFrame = 0
            PD.ShowInteriorFill = 1
            ' Margin indexes 0, 2 and 3 get 12, while index 1 gets 30.
            PD.Margin(2) = 12
            PD.Margin(3) = 12
            PD.Margin(0) = 12
            PD.Margin(1) = 30
            '
            Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(564964))
            Labs.Title1(2).ApplyLayoutPreset(2)
            ' The second title has text only for ScaleKindThree data. Otherwise it is initialized
            ' empty with a first argument of 0 instead of 1, and both branches then receive layout
            ' preset 2.
            Select Case DataType
                Case DataKind.ScaleKindThree
                    Labs.Title2(2).InitNormalText11(1, StringTable.ReadString(230843))
                Case Else
                    Labs.Title2(2).InitNormalText11(0, "")
            End Select
            Labs.Title2(2).ApplyLayoutPreset(2)
            ' Called only after Title1 and Title2 have been initialized above.
            LabelSetup.ApplyDefaultTitles(Labs)
            '
            Legend.Active = 0
            Legend.ActiveOnlyIfMultiGroups = 0
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            ' EntryOrder covers indexes 0 to 3 and is filled as the identity order.
            Legend.NumEntryOrder = 3
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For I As Int32 = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(I) = I
            Next I
            Legend.Fill.Reset(Color.White)
            Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Legend.FrameAddEnds.SetActive(0)
            Legend.Label.InitNormalText10(1, StringTable.ReadString(24508))
            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.InitNormalText10(0, "")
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
            '
            ReDim Legend.GroupOrder(NumSyms)
            For I As Int32 = 1 To NumSyms
                Legend.GroupOrder(I) = I
            Next I
            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            ' The loop starts at 0, so all four group label slots go through ConfigureLegendGroup
            ' with kind 1. Texts are then set only for slots 1 to 3.
            For I As Int32 = 0 To Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, I, Legend.GroupLabels(I))
            Next I
            Legend.GLabUseActualSymSize = 0
            Legend.GLabWidthSource = _GroupLabelWidthSourceType.Auto
            Legend.VertSpacingType = _LegendVertLabelSpacingType.Auto
            Legend.GLabSymDisplayType = _LegendSymbolDisplayType.All
            Legend.GroupLabels(1).TxT.Text = StringTable.ReadString(328493)
            Legend.GroupLabels(2).TxT.Text = StringTable.ReadString(328514)
            Legend.GroupLabels(3).TxT.Text = StringTable.ReadString(101561)
            '
            Legend.TLabColorSource = _TitleLabelColorSourceType.UniqueColorEachTitle
            Legend.TLabWidthSource = _GroupLabelWidthSourceType.Auto
            ' Ten text label slots, 0 to 9, are configured with kind 2, and every slot except
            ' index 1 is set to show.
            Legend.NumTLab = 9
            ReDim Legend.TextLabels(Legend.NumTLab)
            For I As Int32 = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, I, Legend.TextLabels(I))
                If I <> 1 Then Legend.TextLabels(I).Show = 1
            Next I
            Legend.TextLabels(2).TxT.Text = StringTable.ReadString(206971)
            ' Slot 4 text has three variants keyed on DataType: ScaleKindOne, ScaleKindThree and
            ' any other kind.
            Select Case DataType
                Case DataKind.ScaleKindOne : Legend.TextLabels(4).TxT.Text = StringTable.ReadString(327333)
                Case DataKind.ScaleKindThree : Legend.TextLabels(4).TxT.Text = StringTable.ReadString(328172)
                Case Else : Legend.TextLabels(4).TxT.Text = StringTable.ReadString(322269)
            End Select
            ' Slots 1, 5 and 8 change texts together on whether DataType is ScaleKindThree. Slots
            ' 2, 3, 6, 7 and 9 use fixed strings, and slot 0 text is not set here.
            Select Case DataType
                Case DataKind.ScaleKindThree
                    Legend.TextLabels(1).TxT.Text = StringTable.ReadString(31995)
                    Legend.TextLabels(5).TxT.Text = StringTable.ReadString(328201)
                    Legend.TextLabels(8).TxT.Text = StringTable.ReadString(328230)
                Case Else
                    Legend.TextLabels(1).TxT.Text = StringTable.ReadString(323095)
                    Legend.TextLabels(5).TxT.Text = StringTable.ReadString(321934)
                    Legend.TextLabels(8).TxT.Text = StringTable.ReadString(321057)
            End Select
            Legend.TextLabels(9).TxT.Text = StringTable.ReadString(320799)
            Legend.TextLabels(3).TxT.Text = StringTable.ReadString(47414)
            Legend.TextLabels(6).TxT.Text = StringTable.ReadString(321581)
            Legend.TextLabels(7).TxT.Text = StringTable.ReadString(321319)
            '
            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = _GroupLabelWidthSourceType.Auto
            ' Value labels and symbol labels each get two slots, 0 and 1, configured with kinds 3
            ' and 4 respectively.
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For I As Int32 = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, I, Legend.ValueLabels2(I))
            Next I
            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For I As Int32 = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, I, Legend.SymbolLabels(I))
            Next I
            '
            NumLines = 1
            ' The ReDim gives indexes 0 and 1, but the loop configures only index 1, as the single
            ' red line.
            ReDim Line(NumLines)
            For I As Int32 = 1 To NumLines
                Line(I).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            Next I
            ExtraSymbols.Init(1, _ObjectNumType.One, _ObjectFormatSource.Multiple, 1, Color.Red, 100.0F, 0, 140, 80)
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
            ' GridLineStage(0) is the only gridline entry that starts active. Index 1 of this
            ' array is not configured here.
            With GridLineStage(0)
                .Active = 1
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            '
            Meta.iExtend(0) = 0
            ' Slots 0 to 3 of both Meta arrays are set after Meta.AllocateArrays above. Every
            ' extent starts at 0 and is marked active.
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1
            ' Axes 0 and 3 show their axis line and major ticks (first argument 1), while axes 1
            ' and 2 keep both off. All four stay active with Scale 1 and identical log base and
            ' format settings.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = _LogParameters.NaturalLogarithm
                .LogFormat = _LogAxisNumberFormat.UsePowerTen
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
                .LogBaseId = _LogParameters.NaturalLogarithm
                .LogFormat = _LogAxisNumberFormat.UsePowerTen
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
                .LogBaseId = _LogParameters.NaturalLogarithm
                .LogFormat = _LogAxisNumberFormat.UsePowerTen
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
                .LogBaseId = _LogParameters.NaturalLogarithm
                .LogFormat = _LogAxisNumberFormat.UsePowerTen
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            ' Axes 0 and 1 share one label string and axes 2 and 3 another. Only axes 0 and 3
            ' initialize their labels with a first argument of 1.
            Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(9)
            Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(9)
            ' Axis(0) uses YNumFormat and Axis(3) below uses XNumFormat. Through the clones that
            ' follow, axis 1 pairs with 0 and axis 2 with 3. Each starts with NumRefs 0 and a
            ' single slot 0 holding value 0 and an empty label.
            With Axis(0)
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10.0
                .Ref.MajorUnitType = 1
                .Ref.MajorList = ""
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
                .Ref.Label.ApplyLayoutPreset(4)
                .Ref.Format.SetDefaults(YNumFormat)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0
                .Ref.RefLab(0) = ""
            End With
            ' Cloned only after Axis(0).Ref is fully set, so Axis(1) starts from every value
            ' above. It then zeroes both horizontal alignments and turns its reference and label
            ' off.
            Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 0
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0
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
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0
                .Ref.RefLab(0) = ""
            End With
            ' Same pattern: Axis(2) starts from the finished Axis(3) settings and then disables
            ' its reference and label.
            Axis(2).Ref = Axis(3).Ref.Clone
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0
            '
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
