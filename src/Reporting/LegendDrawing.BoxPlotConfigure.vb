' Configure resets a BoxPlotStructure to a full set of defaults for one form type and one
' data-input type. It stores the version, input type and form type, runs ApplyFormSettings, and
' then derives everything else from PlotType, NumFactors and the input type. That includes which
' plot parts show, gaps, draw order, orientation, line, fill and symbol styles, titles, legend
' entries, grid lines and the four axes. ApplyAxisLayout runs last, once all axis settings are in
' place. Every ReDim here lacks Preserve, so a second call discards any earlier array contents and
' customisations.
Imports ZENDEZO

Namespace Reporting
Partial Module LegendDrawing
    Partial Public Structure BoxPlotStructure

#Region "Initializing"
        ''' <summary>
        ''' Overwrites nearly every setting of the structure, so it suits a fresh structure or a
        ''' full reset rather than a partial update. formTypeId feeds the orientation choice and the
        ''' percentile-form checks; inputType feeds the error-bar, title, legend-text and grid-line
        ''' choices.
        ''' </summary>
        Friend Sub Configure(ByVal formTypeId As Integer,
                             ByVal inputType As Enums._ProcDataInputType)
            ' These three values are stored before any other step, so every later call in this
            ' method runs with them already set.
            Version = 1
            ProcDataInputType = inputType
            Formtype = formTypeId

            Call ApplyFormSettings()

            ' The legend activity depends on both PlotType and NumFactors. For example, Slot5 with
            ' NumFactors = 1 gives ShowGroups 0, Legend.Active 1 and LegendBP.Active 1. Any other
            ' plot kind with NumFactors = 1 gives ShowGroups 1 and Legend.Active 0, and LegendBP
            ' is always off outside Slot5.
            If PlotType = PlotKind.Slot5 Then
                Legend.ShowGroups = If(NumFactors = 1, 0, 1)
                Legend.Active = 1
                LegendBP.Active = 1
            Else
                Legend.ShowGroups = 1
                Legend.Active = If(NumFactors = 1, 0, 1)
                LegendBP.Active = 0
            End If
            ' The Axis array passed here is the same one whose elements 0 to 3 are configured one
            ' by one near the end of this method.
            Call PlotRenderer3.ResetAxisParams(3, Axis)

            ' Each upper bound of 1 gives two elements, indices 0 and 1. Both grid-line slots and
            ' both box sides are filled in later, and the ReDim wipes anything they held before.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            ReDim Box.Side(1)

            Call Legend.InitializeMargins()
            Call Labs.Reset()
            Call PlotData.AllocateArrays()
            Call Meta.AllocateArrays()

            ' The counts depend on the factor count. With one factor, DiffsPlot1 gets 1 group and
            ' every other input 4, each with one subgroup. With more factors the values are 2
            ' groups and 3 subgroups.
            Ex.Version = 0
            Ex.Custom = 0
            If NumFactors = 1 Then
                If inputType = Enums._ProcDataInputType.DiffsPlot1 Then
                    Ex.NumGroups = 1
                Else
                    Ex.NumGroups = 4
                End If
                Ex.NumSubGroups = 1
            Else
                Ex.NumGroups = 2
                Ex.NumSubGroups = 3
            End If
            Ex.YMin = 0
            Ex.YMax = 100

            Dim gFormatSource As Integer
            ' This single choice is reused as the format source for the PTile defaults, both box
            ' fills, all outlier symbols and the dot plot. Those objects therefore follow the same
            ' rule for the current factor count.
            gFormatSource = CellClassifier.ChooseByFlag(NumFactors, 0, 2)

            ' The error-bar structure is first initialised for the factor count. For means and
            ' difference inputs it is then switched to a symbol with no border and no fill.
            Call LegendDrawing.InitErrorBarStructure(NumFactors, ErrBar)
            Select Case inputType
                Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                    ErrBar.ShowSymbol = 1
                    ErrBar.ShowBorder = 0
                    ErrBar.ShowFill = 0
            End Select

            Call LegendDrawing.InitDensityStructure(NumFactors, Density)
            Call LegendDrawing.InitHPStructure(NumFactors, HP)
            ' Runs after InitHPStructure, so it works on the HP structure as just initialised.
            Call HistogramAxis.ParseBinLimits(HP)

            Call PTile.ResetDefaults(gFormatSource)
            Call Box.Init()

            ' Every show flag is cleared first so that the Select below decides alone what is
            ' displayed. Each plot kind turns on one part, except Slot6, which shows both box plot
            ' and density. Slot3 sets HP.Active instead of a Show flag.
            Box.ShowBoxPlot = 0
            Density.ShowDensity = 0
            Box.ShowDotPlot = 0
            ErrBar.ShowErrorBar = 0
            PTile.ShowPercentilePlot = 0

            Select Case PlotType
                Case PlotKind.Slot0
                    Box.ShowBoxPlot = 1
                Case PlotKind.Slot2
                    Density.ShowDensity = 1
                Case PlotKind.Slot4
                    Box.ShowDotPlot = 1
                Case PlotKind.Slot1
                    ErrBar.ShowErrorBar = 1
                Case PlotKind.Slot3
                    HP.Active = 1
                Case PlotKind.Slot5
                    PTile.ShowPercentilePlot = 1
                Case PlotKind.Slot6
                    Box.ShowBoxPlot = 1
                    Density.ShowDensity = 1
            End Select

            ' Only NumFactors values 1 and 2 set the gaps; any other value leaves GapGroup and
            ' GapSubgroup as they were. With one factor, Slot4 uses no group gap and the other
            ' kinds use 40.
            Select Case NumFactors
                Case 1
                    GapSubgroup = 0
                    Select Case PlotType
                        Case PlotKind.Slot4
                            GapGroup = 0
                        Case Else
                            GapGroup = 40
                    End Select
                Case 2
                    GapGroup = 20
                    GapSubgroup = 20
            End Select

            GapAddedPlots = 10
            OverlayAddedPlots = 0
            OverlaySubgroups = 0
            ReverseGroupAxisOrder = 0
            ReverseSubGroupOrder = 0
            ' Runs after the gap Select, so a MeansPlot with several factors ends with GapGroup 60
            ' instead of 20 and overlays its subgroups. For MeansPlot and DiffsPlot with several
            ' factors, the error-bar line takes its format per group.
            If inputType = Enums._ProcDataInputType.MeansPlot And NumFactors > 1 Then
                GapGroup = 60
                OverlaySubgroups = 1
                ErrBar.Line.Line.FormatSource = Enums._ObjectFormatSource.Group
            ElseIf inputType = Enums._ProcDataInputType.DiffsPlot And NumFactors > 1 Then
                ErrBar.Line.Line.FormatSource = Enums._ObjectFormatSource.Group
            End If

            ' Both box sides get identical crossbar defaults: no tick, and a percentage of 50.
            Box.Side(0).CrossbarTick = 0
            Box.Side(1).CrossbarTick = 0

            Box.Side(0).CrossbarPct = 50
            Box.Side(1).CrossbarPct = 50

            'Order
            NumOrder = 21
            ' Order gets NumOrder + 1 = 22 entries, with Order(i) = i for i from 0 to 21, so the
            ' default draw order is the identity.
            ReDim Order(NumOrder)
            For i = 0 To NumOrder
                Order(i) = i
            Next

            ' Runs after Order is filled, and the swap below acts on the SubOrder values this call
            ' leaves behind.
            Call ComputeSubOrder()

            If inputType = Enums._ProcDataInputType.MeansPlot Or
               inputType = Enums._ProcDataInputType.DiffsPlot Or
               inputType = Enums._ProcDataInputType.DiffsPlot1 Then
                ' For means and difference inputs, SubOrder entries 10 and 11 trade places, which
                ' reverses their relative position in the sub-order.
                Call SpecialFunctions.SwitchOrder(SubOrder(10),
                                                  SubOrder(11))
            End If

            ' Both arrays get 1001 slots, indices 0 to 1000. They are only sized here, not filled.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            Select Case formTypeId
                Case 45, 46, 54, 55
                    PlotData.Orientation = 1
                Case Else
                    If ProcDataInputType = Enums._ProcDataInputType.DiffsPlot Or
                       ProcDataInputType = Enums._ProcDataInputType.DiffsPlot1 Then
                        PlotData.Orientation = 1
                    Else
                        PlotData.Orientation = 0
                    End If
            End Select


            ' The data area starts as a 500 by 500 square.
            PlotData.DataWidth = 500
            PlotData.DataHeight = 500

            ' The background frame is styled here but ShowBackgroundFrame is set to 0 below, so it
            ' stays hidden until that flag is turned on. The background and interior fills, by
            ' contrast, are white, opaque and shown.
            PlotData.BackgroundFrame.Configure(Enums._ObjectNumType.One,
                                          Enums._LineDirection.Diagonal,
                                          4,
                                          Color.Black)
            PlotData.BackgroundFrameAddEnds.SetActive(0)
            PlotData.BackgroundFill.Reset(Color.White)
            PlotData.InteriorFill.Reset(Color.White)
            PlotData.BackgroundTransparency = 0
            PlotData.InteriorTransparency = 0
            PlotData.ShowBackgroundFill = 1
            PlotData.ShowBackgroundFrame = 0
            PlotData.ShowInteriorFill = 1

            Box.Side(0).BoxFill.Initialize(Enums._ObjectNumType.Group,
                                     gFormatSource, Color.Yellow, 0)
            Box.Side(1).BoxFill.Initialize(Enums._ObjectNumType.Group,
                                     gFormatSource, Color.LimeGreen, 0)

            ' Each box line gets a direction matching its role. Borders are diagonal, crossbars
            ' and the median horizontal, and whiskers and within-box connectors vertical. All are
            ' black and share the single base format.
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Diagonal,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(0).BorderLine)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Diagonal,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(1).BorderLine)

            Call AxisHelper.InitLineStyle(Enums._LineDirection.Horizontal,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(0).Crossbar)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Horizontal,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(1).Crossbar)

            Call AxisHelper.InitLineStyle(Enums._LineDirection.Horizontal,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          MedianLine)

            Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(0).Whisker)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(1).Whisker)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(0).ConnectWithin)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.Side(1).ConnectWithin)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.ConnectWithin50)
            Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                          Enums._ObjectFormatSource.SingleBase, Color.Black,
                                          Box.ConnectWithinMeans)
            ' With one factor, the between-box connectors use the single base format. With more
            ' factors they use Group format, so each group can carry its own connector style.
            If NumFactors = 1 Then
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.SingleBase, Color.Black,
                                              Box.Side(0).ConnectBetween)
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.SingleBase, Color.Black,
                                              Box.Side(1).ConnectBetween)
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.SingleBase, Color.Black,
                                              Box.ConnectBetween50)
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.SingleBase, Color.Black,
                                              Box.ConnectBetweenMeans)
            Else
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.Group, Color.Black,
                                              Box.Side(0).ConnectBetween)
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.Group, Color.Black,
                                              Box.Side(1).ConnectBetween)
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.Group, Color.Black,
                                              Box.ConnectBetween50)
                Call AxisHelper.InitLineStyle(Enums._LineDirection.Vertical,
                                              Enums._ObjectFormatSource.Group, Color.Black,
                                              Box.ConnectBetweenMeans)
            End If
            ' All connecting lines are configured above but hidden here. The only exception is
            ' MeansPlot input, which shows the between-box line through the 50 point.
            Box.Side(0).ShowConnectBetween = 0
            Box.Side(1).ShowConnectBetween = 0
            Box.Side(0).ShowConnectWithin = 0
            Box.Side(1).ShowConnectWithin = 0
            Box.ShowConnectBetween50 = 0
            Box.ShowConnectWithin50 = 0
            Box.ShowConnectBetweenMeans = 0
            Box.ShowConnectWithinMeans = 0
            If inputType = Enums._ProcDataInputType.MeansPlot Then
                Box.ShowConnectBetween50 = 1
            End If

            ' NumSyms is taken from a global start index. It later sets the size of
            ' Legend.GroupOrder and Legend.GroupLabels, so any change here changes the legend's
            ' group entries.
            NumSyms = GlobalSettings.DefaultStartIndex
            MedianSymbols.Init(0,
                               Enums._ObjectNumType.Group,
                               Enums._ObjectFormatSource.SingleBase, 0,
                               Color.LimeGreen, 100, 0, 140, 80)
            ' Outlier and dot-plot symbols are 70 with one factor and 50 otherwise, while median
            ' symbols are fixed at 100. Mild outliers are yellow and severe outliers red on both
            ' sides.
            Dim intFactorSymSize As Integer
            If NumFactors = 1 Then
                intFactorSymSize = 70
            Else
                intFactorSymSize = 50
            End If

            Box.Side(0).OutlierMildSymbols.Init(0,
                                                Enums._ObjectNumType.Group,
                                                gFormatSource, 0,
                                                Color.Yellow, intFactorSymSize, 0, 140, 80)
            Box.Side(1).OutlierMildSymbols.Init(0,
                                                Enums._ObjectNumType.Group,
                                                gFormatSource, 0,
                                                Color.Yellow, intFactorSymSize, 0, 140, 80)
            Box.Side(0).OutlierSevereSymbols.Init(0,
                                                  Enums._ObjectNumType.Group,
                                                  gFormatSource, 0,
                                                  Color.Red, intFactorSymSize, 0, 140, 80)
            Box.Side(1).OutlierSevereSymbols.Init(0,
                                                  Enums._ObjectNumType.Group,
                                                  gFormatSource, 0,
                                                  Color.Red, intFactorSymSize, 0, 140, 80)
            DotPlot.Init(0,
                         Enums._ObjectNumType.Group,
                         gFormatSource, 0,
                         Color.Black, intFactorSymSize, 0, 140, 80)

            ' ExtraSymbols is set up with one group through a shared helper rather than a local
            ' Init call.
            Call AxisHelper.InitializeSymbolGroups(1, 1, ExtraSymbols)

            ' Plot margins 0, 2 and 3 are 12, while margin 1 is 30.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 30

            DataLabelPosition = 4
            DataLabel.SetText(0, "")
            DataLabel.ApplyLayoutPreset(14)

            ' Title1(2) and Title2(2) get their texts before ApplyDefaultTitles runs on the whole
            ' Labs set.
            Labs.Title1(2).SetText(1,
                                      StringTable.ReadString(564964))
            Labs.Title1(2).ApplyLayoutPreset(2)

            Labs.Title2(2).SetText(1,
                                      StringTable.ReadString(230843))
            Labs.Title2(2).ApplyLayoutPreset(2)

            Call LabelSetup.ApplyDefaultTitles(Labs)

            ' This runs after ApplyDefaultTitles, so for means and difference inputs its text for
            ' Title1(3) is the last one written.
            Select Case inputType
                Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                    Labs.Title1(3).SetText(1,
                                              StringTable.ReadString(565694))
                    Labs.Title1(3).ApplyLayoutPreset(2)
            End Select

            LegendBP.Version = 0
            LegendBP.DisplayAs = 0
            LegendBP.LabColorSource = 0

            ' LegendBP gets 16 labels, indices 0 to 15. Each label text is one shared string with
            ' its index appended; for example, label 7 gets that string followed by "7". All other
            ' label settings are identical.
            LegendBP.NumLab = 15
            ReDim LegendBP.Lab(LegendBP.NumLab)
            For i = 0 To LegendBP.NumLab
                With LegendBP.Lab(i)
                    .TxT.SetText(1, StringTable.ReadString(565701) & i.ToString)
                    .Title.SetText(1, StringTable.ReadString(97105))
                    .TxT.ApplyLayoutPreset(2)
                    .Title.ApplyLayoutPreset(2)
                    .SymbolSize = 100
                    .Width = 100
                    .Show = 1
                    .CustomFont = 0
                    .CustomSize = 0
                    .CustomLength = 0
                    .CustomLayout = 0
                    .CustomTitle = 0
                    .Length = 20
                    .ShowByGroups = 0
                    .LabelOrder = 0
                    .CombiningText = StringTable.ReadString(437982)
                    .ShowSymbols = 0
                    .NewColumn = 0
                    .ShowVertSpace = 0
                    .VerticalSpace = 10
                End With
            Next
            ' Only the PercentileFrm2 form marks label 1 as having a custom title.
            If Formtype = Enums._FormType.PercentileFrm2 Then
                LegendBP.Lab(1).CustomTitle = 1
            End If
            Legend.ActiveOnlyIfMultiGroups = 1
            Legend.NumColumns = 0
            Legend.EntryDirection = 0

            ' EntryOrder gets four entries, 0 to 3, in identity order.
            Legend.NumEntryOrder = 3
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For i = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(i) = i
            Next
            Legend.Fill.Reset(Color.White)
            Legend.Frame.Configure(Enums._ObjectNumType.One,
                              Enums._LineDirection.Diagonal,
                              1, Color.Black)
            Legend.FrameAddEnds.SetActive(0)
            ' The PercentileFrm1 form starts from a different string-table entry than the other
            ' forms. In both cases ChooseByFlag then picks between that form-specific text and one
            ' shared alternative, based on NumFactors.
            If Formtype = Enums._FormType.PercentileFrm1 Then
                Dim strLegendLabel As String = StringTable.ReadString(97105)
                strLegendLabel = CellClassifier.ChooseByFlag(NumFactors, strLegendLabel,
                                                             StringTable.ReadString(564978))
                Legend.Label.SetText(1,
                                      strLegendLabel)
            Else
                Dim strLegendLabel As String = StringTable.ReadString(564971)
                strLegendLabel = CellClassifier.ChooseByFlag(NumFactors, strLegendLabel, StringTable.ReadString(564978))
                Legend.Label.SetText(1,
                                      strLegendLabel)
            End If

            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.SetText(0,
                                   StringTable.ReadString(29079))
            Legend.Label2.ApplyLayoutPreset(5)
            Legend.ShiftH = 0
            Legend.ShiftV = 0
            Legend.Width = 200
            Legend.Height = 200
            Legend.Inside = 0
            Legend.ShowFill = 0
            Legend.ShowFrame = 0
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

            ' GroupOrder has indices 0 to NumSyms, but the loop fills only 1 to NumSyms, so index
            ' 0 keeps its default 0. For example, NumSyms = 3 gives 0, 1, 2, 3. GroupLabels gets
            ' NumSyms + 1 entries, each configured as legend kind 1.
            ReDim Legend.GroupOrder(NumSyms)
            For i = 1 To NumSyms
                Legend.GroupOrder(i) = i
            Next
            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            For i = 0 To Legend.NumGLab
                Call PlotRenderer3.ConfigureLegendGroup(1, i, Legend.GroupLabels(i))
            Next
            Legend.GLabUseActualSymSize = 1
            Legend.VertSpacingType = 1
            Legend.GLabSymDisplayType = 0

            Legend.TLabColorSource = 0
            Legend.TLabWidthSource = 0
            ' Text labels are configured for indices 0 to NumTLab. The assignments below write
            ' indices 1 to 4 when NumFactors is 1 and 1 to 8 otherwise, so the count chosen here
            ' must cover those indices. Index 0 is configured but gets no text here.
            Legend.NumTLab = CellClassifier.ChooseByFlag(NumFactors, 4, 8)
            ReDim Legend.TextLabels(Legend.NumTLab)
            For i = 0 To Legend.NumTLab
                Call PlotRenderer3.ConfigureLegendGroup(2, i, Legend.TextLabels(i))
            Next

            Select Case inputType
                Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot,
                     Enums._ProcDataInputType.DiffsPlot1
                    ' The value-axis title depends on the input type, and DiffsPlot and DiffsPlot1
                    ' read the same entry. The title then appears at legend text index 2, and also
                    ' at index 5 when there are several factors.
                    Dim strValueAxisTitle As String = ""
                    Select Case inputType
                        Case Enums._ProcDataInputType.Summary
                            strValueAxisTitle = StringTable.ReadString(83455)
                        Case Enums._ProcDataInputType.MeansPlot
                            strValueAxisTitle = StringTable.ReadString(108516)
                        Case Enums._ProcDataInputType.DiffsPlot
                            strValueAxisTitle = StringTable.ReadString(120202)
                        Case Enums._ProcDataInputType.DiffsPlot1
                            strValueAxisTitle = StringTable.ReadString(120202)
                    End Select

                    ' With several factors, entries 4 to 6 repeat the pattern of entries 1 to 3,
                    ' and both 7 and 8 hold the same text that index 4 holds in the one-factor
                    ' case.
                    If NumFactors = 1 Then
                        Legend.TextLabels(1).TxT.Text = StringTable.ReadString(120131)
                        Legend.TextLabels(2).TxT.Text = strValueAxisTitle
                        Legend.TextLabels(3).TxT.Text = StringTable.ReadString(120254)
                        Legend.TextLabels(4).TxT.Text = StringTable.ReadString(108516)
                    Else
                        Legend.TextLabels(1).TxT.Text = StringTable.ReadString(120131)
                        Legend.TextLabels(2).TxT.Text = strValueAxisTitle
                        Legend.TextLabels(3).TxT.Text = StringTable.ReadString(120254)
                        Legend.TextLabels(4).TxT.Text = StringTable.ReadString(120131)
                        Legend.TextLabels(5).TxT.Text = strValueAxisTitle
                        Legend.TextLabels(6).TxT.Text = StringTable.ReadString(120254)
                        Legend.TextLabels(7).TxT.Text = StringTable.ReadString(108516)
                        Legend.TextLabels(8).TxT.Text = StringTable.ReadString(108516)
                    End If
                ' Summary and other non-means inputs use the same layout of indices as above, but
                ' with different entries for positions 1 to 3.
                Case Else
                    If NumFactors = 1 Then
                        Legend.TextLabels(1).TxT.Text = StringTable.ReadString(565718)
                        Legend.TextLabels(2).TxT.Text = StringTable.ReadString(108694)
                        Legend.TextLabels(3).TxT.Text = StringTable.ReadString(565741)
                        Legend.TextLabels(4).TxT.Text = StringTable.ReadString(108516)
                    Else
                        Legend.TextLabels(1).TxT.Text = StringTable.ReadString(565718)
                        Legend.TextLabels(2).TxT.Text = StringTable.ReadString(108694)
                        Legend.TextLabels(3).TxT.Text = StringTable.ReadString(565741)
                        Legend.TextLabels(4).TxT.Text = StringTable.ReadString(565718)
                        Legend.TextLabels(5).TxT.Text = StringTable.ReadString(108694)
                        Legend.TextLabels(6).TxT.Text = StringTable.ReadString(565741)
                        Legend.TextLabels(7).TxT.Text = StringTable.ReadString(108516)
                        Legend.TextLabels(8).TxT.Text = StringTable.ReadString(108516)
                    End If
            End Select


            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0
            ' The value-label and symbol-label counts of 1 each give two-element arrays, indices 0
            ' and 1, both configured through ConfigureLegendGroup with kinds 3 and 4.
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For i = 0 To Legend.NumVLab
                Call PlotRenderer3.ConfigureLegendGroup(3, i, Legend.ValueLabels2(i))
            Next

            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For i = 0 To Legend.NumSLab
                Call PlotRenderer3.ConfigureLegendGroup(4, i, Legend.SymbolLabels(i))
            Next

            NumLines = 1
            ' Line gets indices 0 and 1, but only Line(1) is configured, in red, leaving index 0
            ' as ReDim left it.
            ReDim Line(NumLines)
            For i = 1 To NumLines
                Line(i).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            Next

            With GridLine1(1)
                If inputType = Enums._ProcDataInputType.DiffsPlot Or inputType = Enums._ProcDataInputType.DiffsPlot1 Then
                    .Active = 1
                    .Txt = StringTable.ReadString(5922)
                    .Line.Configure(Enums._ObjectNumType.One,
                               Enums._ObjectFormatSource.SingleBase,
                               0, 0, 0, 17, 1, Color.Red)
                Else
                    .Active = 0
                    .Txt = ""
                    .Line.Configure(Enums._ObjectNumType.One,
                               Enums._LineDirection.Horizontal,
                               1, Color.DarkBlue)
                End If
                .LineAddEnds.SetActive(1)
            End With

            ' The remaining three grid-line slots start inactive with empty text. Slot 1 of
            ' GridLine2 is dark-blue horizontal, and slot 0 of both arrays is dark-red vertical.
            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Horizontal,
                           1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Vertical,
                           1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Vertical,
                           1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            ' All four extension amounts start at 0 while their active flags are all 1.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1

            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1
            ' Axes 0 and 3 are active and show their line and major ticks, while axes 1 and 2
            ' start inactive with hidden lines. Axes 0 and 1 get Scale 1, and axes 2 and 3 get
            ' Scale 0.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Vertical,
                           1,
                           Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Vertical,
                           1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Vertical,
                           1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One,
                           Enums._LineDirection.Vertical,
                           1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With

            ' For Slot1 the axis label is built from pieces. Summary input appends one suffix,
            ' means and difference inputs keep the base text, and every other input gets both a
            ' prefix and that suffix. Other plot kinds keep the base text.
            Dim strXLabel As String = StringTable.ReadString(207165)

            If PlotType = PlotKind.Slot1 Then
                Select Case inputType
                    Case Enums._ProcDataInputType.Summary
                        strXLabel += StringTable.ReadString(565764)
                    Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
                        'Do nothing
                    Case Else
                        strXLabel = StringTable.ReadString(565783) & strXLabel & StringTable.ReadString(565764)
                End Select
            End If

            ' Axes 0 and 1 share the same label text but pass different first arguments to SetText
            ' (1 and 0). Axes 2 and 3 are handled the same way with their own shared text.
            Axis(0).Label.SetText(1, strXLabel)
            Axis(0).Label.ApplyLayoutPreset(8)
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.SetText(0, strXLabel)
            Axis(1).Label.ApplyLayoutPreset(8)
            Axis(1).Label.ApplyLayoutPreset(7)

            Axis(2).Label.SetText(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(7)
            Axis(2).Label.ApplyLayoutPreset(8)

            Axis(3).Label.SetText(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(6)
            Axis(3).Label.ApplyLayoutPreset(8)

            ' The reference settings start with no list, no hold values and five major steps with
            ' a unit of 10. RefValue and RefLab are sized with NumRefs 0, so each holds one entry,
            ' set to 0 and "".
            With Axis(0).Ref
                .Active = 1
                .MajorType = 0
                .MajorList = ""

                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = 1
                .MajorList = ""

                .MinorType = 0
                .MinorCountIn = 1
                .MinorList = ""

                .ExtendMinorTicks = 1

                .MinHold = ""
                .MaxHold = ""
                .MaxLineStr = ""
                .MaxRefPtStr = ""
                .MinLineStr = ""
                .MinRefPtStr = ""
                .Label.SetText(1, "")
                .Label.ApplyLayoutPreset(3)
                .Label.ApplyLayoutPreset(4)
                .Format.SetDefaults(0)
                .Characters = 8
                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""
            End With
            ' Axis(1).Ref starts from Axis(0).Ref through Clone rather than direct assignment. It
            ' then gets its own label alignment and is switched off along with its label.
            Axis(1).Ref = Axis(0).Ref.Clone

            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 1
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0

            ' Axis(3).Ref mirrors Axis(0).Ref except that MinorType is 1 and its two label presets
            ' run in the opposite order.
            With Axis(3).Ref
                .Active = 1
                .MajorType = 0
                .MajorList = ""

                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = 1

                .MinorType = 1
                .MinorCountIn = 1
                .MinorList = ""

                .ExtendMinorTicks = 1

                .MinHold = ""
                .MaxHold = ""
                .MaxLineStr = ""
                .MaxRefPtStr = ""
                .MinLineStr = ""
                .MinRefPtStr = ""
                .Label.SetText(1, "")
                .Label.ApplyLayoutPreset(4)
                .Label.ApplyLayoutPreset(3)
                .Format.SetDefaults(0)
                .Characters = 8
                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""
            End With

            ' Axis(2).Ref is derived from Axis(3).Ref the same way Axis(1).Ref is derived from
            ' Axis(0).Ref: it is cloned, then made inactive with its own label alignment.
            Axis(2).Ref = Axis(3).Ref.Clone
            With Axis(2).Ref
                .Active = 0
                .Label.Active = 0
                .Label.HortAlign(0) = 0
                .Label.HortAlign(1) = 1
            End With

            ' The 25, 50 and 75 grids share preset 2. Axes 0 and 1 use grid preset 0 for both
            ' major and minor lines, and axes 2 and 3 use preset 1.
            Call Grid25.ApplyPreset(2)
            Call Grid50.ApplyPreset(2)
            Call Grid75.ApplyPreset(2)

            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)

            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)


            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)


            ' Runs last, after every axis, reference and grid setting above is in place.
            Call ApplyAxisLayout()

        End Sub
#End Region

    End Structure
End Module
End Namespace
