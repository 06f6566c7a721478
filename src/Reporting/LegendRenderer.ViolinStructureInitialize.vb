' Fills every default of a ViolinPlotStructure in one Initialize routine, steered by the form type
' d, the input kind e, and the members PlotType and NumFactors. This routine never assigns
' PlotType or NumFactors, so their values on entry, or after InitializePlot, decide many branches.
' It first resets the plot and axes and sizes the sub-object arrays. It then sets the box,
' density, error-bar, histogram, percentile and dot-plot defaults, the legends, the line,
' reference, grid and axis settings, and the axis labels, and ends with InitializeDefaults. Later
' blocks index arrays that earlier blocks size, so the order of the blocks matters.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums
Namespace Reporting
Partial Module LegendRenderer

    Partial Public Structure ViolinPlotStructure : Implements ICloneable

        ''' <summary>
        ''' Stores d in Formtype and e in ProcDataInputType, but later branches test e directly. The
        ''' structure's own Version becomes 1, while Ex.Version and LegendBP.Version are set to 0
        ''' further down.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Integer, ByVal e As _ProcDataInputType)
            ' This routine loads the initial values for the ViolinPlotStructure structure.

            Version = 1
            ProcDataInputType = e
            Formtype = d

            ' Plot
            InitializePlot()

            ' These are scratch variables. FunctionId first holds the format-source value passed
            ' to the fill and symbol setups, and is later reused as the counter of the Line loop.
            Dim cnt1, FunctionId, j, i, Groups, GroupId, SubgroupId As Integer
            Dim F As String
            ' For PlotKind.Sixth both legends are active, and group entries show only when
            ' NumFactors is not 1. For every other kind group entries always show, the main legend
            ' is active only when NumFactors is not 1, and LegendBP is off. For example, Sixth
            ' with NumFactors = 1 gives ShowGroups 0 and Active 1.
            Select Case PlotType
                Case ZENDEZO.Enums.PlotKind.Sixth
                    Legend.ShowGroups = If(NumFactors = 1, 0, 1)
                    Legend.Active = 1
                    LegendBP.Active = 1
                Case Else
                    Legend.ShowGroups = 1
                    Legend.Active = If(NumFactors = 1, 0, 1)
                    LegendBP.Active = 0
            End Select

            ' The axes are reset as a whole here, and the With Axis blocks further down then
            ' overwrite selected fields one by one.
            PlotRenderer3.ResetAxisParams(3, Axis)

            ' ReDim(1) gives two elements, indexes 0 and 1, and drops earlier contents.
            ' GridLine1(0/1), GridLine2(0/1) and Box.Side(0/1) are all addressed below, so these
            ' bounds must stay at least 1.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            ReDim Box.Side(1)

            ' These resets and allocations must come before PD.Orientation, PD.Margin and
            ' Meta.iExtend are written below.
            Legend.InitializeMargins()
            Labs.Reset()
            PD.AllocateArrays()
            Meta.AllocateArrays()
            Ex.Version = 0
            Ex.Custom = 0
            ' Sets the dimensions of Ex. One factor gives 4 groups by 1 subgroup, or 1 group when
            ' e is DiffsPlot1. Any other factor count gives 2 groups by 3 subgroups.
            If NumFactors = 1 Then
                If e = _ProcDataInputType.DiffsPlot1 Then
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

            ' The value 2 is passed as the format-source argument to the box fill, outlier and
            ' dot-plot setups below, so all of them share one setting.
            FunctionId = 2 ' With versions, leave multigroup and multi base color.

            ' The stock error-bar defaults are loaded first, and the lines below override them, so
            ' this call must stay ahead of the overrides.
            LegendDrawing.SetErrorBarDefaults(2, ErrBar)
            ErrBar.ShowSymbol = 1
            ErrBar.ShowBorder = 0
            ErrBar.ShowFill = 0

            SetDefaultDensityParms(NumFactors, Density)

            ' The bin limits are parsed from HP only after SetHistogramDefaults has filled it, so
            ' the parse sees the default histogram settings.
            LegendDrawing.SetHistogramDefaults(2, HP)
            HistogramAxis.ParseBinLimits(HP)

            PTile.Initialize(FunctionId)

            Box.Initialize()

            ' Widths are percentages. The density keeps the full 100 while the box takes 15 inside
            ' it. Of the element kinds, only the box plot and the density are switched on by
            ' default.
            Density.PercentWidth = 100
            Box.PercentWidth = 15
            PTile.PercentWidth = 20
            HP.PercentWidth = 50
            ErrBar.PercentWidth = 20
            Box.PercentJitterWidth = 50
            Box.ShowBoxPlot = 1
            Density.ShowDensity = 1
            Box.ShowDotPlot = 0
            ErrBar.ShowErrorBar = 0
            PTile.ShowPercentilePlot = 0
            HP.Active = 0
            HP.Shape = 2
            Density.Shape = 2

            ' These defaults don't work for a violin plot.
            ErrBar.ErrorBarType = 0

            ' Removed gaps between plot groups.
            Select Case NumFactors
                ' One factor gives subgroup gap 0 and group gap 40, or 0 for PlotKind.Fifth. Two
                ' factors give 20 and 20. Any other NumFactors value, such as 0 or 3, leaves both
                ' gaps untouched here.
                Case 1
                    GapSubgroup = 0
                    Select Case PlotType
                        Case ZENDEZO.Enums.PlotKind.Fifth
                            GapGroup = 0
                        Case Else
                            GapGroup = 40
                    End Select
                Case 2
                    GapGroup = 20
                    GapSubgroup = 20
            End Select
            GapAddedPlots = 10
            OverlayAddedPlots = 1
            OverlaySubgroups = 0

            ReverseGroupAxisOrder = 0
            ReverseSubGroupOrder = 0
            Box.Side(0).CrossbarTick = 0
            Box.Side(1).CrossbarTick = 0
            Box.Side(0).CrossbarPct = 50
            Box.Side(1).CrossbarPct = 50

            ' Order is filled as the identity 0..21, 22 entries in all, so Order(i) = i until the
            ' user reorders it.
            Const StartOrder = 0
            NumOrder = 21

            ReDim Order(NumOrder)
            For i = StartOrder To NumOrder
                Order(i) = i
            Next i
            ' The defaults are loaded first, and the swaps then permute positions 10 to 15, so
            ' their order matters. Start with values a10..a15. The four unconditional swaps leave
            ' a12, a10, a11, a14, a15, a13. For MeansPlot, DiffsPlot and DiffsPlot1 the extra
            ' first swap gives a12, a11, a10, a14, a15, a13.
            SubGroupOrderDefaults()
            If e = _ProcDataInputType.MeansPlot Or e = _ProcDataInputType.DiffsPlot Or e = _ProcDataInputType.DiffsPlot1 Then
                SpecialFunctions.Swap(SubOrder(10), SubOrder(11))
            End If
            SpecialFunctions.Swap(SubOrder(13), SubOrder(14))
            SpecialFunctions.Swap(SubOrder(10), SubOrder(12))
            SpecialFunctions.Swap(SubOrder(11), SubOrder(12))
            SpecialFunctions.Swap(SubOrder(14), SubOrder(15))

            ' Each array is sized to indexes 0..1000. Any earlier contents are discarded.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            ' This gives a 500 by 500 data area with orientation 0.
            PD.Orientation = 0
            PD.DataWidth = 500
            PD.DataHeight = 500

            ' The background frame is configured here, but ShowBackgroundFrame is 0 below, so it
            ' stays hidden until that flag is turned on.
            PD.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
            PD.BackgroundFrameAddEnds.SetActive(0)
            PD.BackgroundFill.Initialize(Color.White)
            PD.InteriorFill.Initialize(Color.White)
            PD.BackgroundTransparency = 0
            PD.InteriorTransparency = 0
            PD.ShowBackgroundFill = 1
            PD.ShowBackgroundFrame = 0
            PD.ShowInteriorFill = 1

            ' XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
            ' Note: Some properties are multigroup or multiserielistparm. To add a new variable, 1 must know
            ' if they are or are not. The original setup of this code was not documented which
            ' property was which and make it difficult to make changes.
            ' XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
            ' Box
            Box.Side(0).BoxFill.Initialize(_ObjectNumType.Group, FunctionId, Color.Yellow, 0)
            ' Each box side gets per-group fills with the shared FunctionId source: side 0 starts
            ' from yellow and side 1 from lime green.
            Box.Side(1).BoxFill.Initialize(_ObjectNumType.Group, FunctionId, Color.LimeGreen, 0)

            ' Make the colored box colors also the default boxplot whisker and crossbar colors.
            Box.Side(0).BoxFill.Group(0).Fill.SolidColor = Color.Black
            ' The group 0 colour is overwritten only after Initialize, because another Initialize
            ' call on BoxFill would replace it.
            Box.Side(1).BoxFill.Group(0).Fill.SolidColor = Color.Black

            ' Border, crossbar, median, whisker and connect-within lines all use a single base
            ' style in black.
            AxisHelper.InitLineStyle(_LineDirection.Diagonal, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(0).BorderLine)
            AxisHelper.InitLineStyle(_LineDirection.Diagonal, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(1).BorderLine)
            AxisHelper.InitLineStyle(_LineDirection.Horizontal, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(0).Crossbar)
            AxisHelper.InitLineStyle(_LineDirection.Horizontal, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(1).Crossbar)
            AxisHelper.InitLineStyle(_LineDirection.Horizontal, _ObjectFormatSource.SingleBase, Color.Black, MedianLine)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(0).Whisker)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(1).Whisker)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(0).ConnectWithin)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(1).ConnectWithin)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.ConnectWithin50)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.ConnectWithinMeans)
            ' For one factor, the connect-between lines use a single base style. For any other
            ' count they take their format per group.
            If NumFactors = 1 Then
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(0).ConnectBetween)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.Side(1).ConnectBetween)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.ConnectBetween50)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.SingleBase, Color.Black, Box.ConnectBetweenMeans)
            Else
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.Group, Color.Black, Box.Side(0).ConnectBetween)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.Group, Color.Black, Box.Side(1).ConnectBetween)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.Group, Color.Black, Box.ConnectBetween50)
                AxisHelper.InitLineStyle(_LineDirection.Vertical, _ObjectFormatSource.Group, Color.Black, Box.ConnectBetweenMeans)
            End If
            ' Every connecting line is hidden by default. The only exception is MeansPlot, which
            ' turns on ConnectBetween50.
            Box.Side(0).ShowConnectBetween = 0
            Box.Side(1).ShowConnectBetween = 0
            Box.Side(0).ShowConnectWithin = 0
            Box.Side(1).ShowConnectWithin = 0
            Box.ShowConnectBetween50 = 0
            Box.ShowConnectWithin50 = 0
            Box.ShowConnectBetweenMeans = 0
            Box.ShowConnectWithinMeans = 0
            If e = _ProcDataInputType.MeansPlot Then Box.ShowConnectBetween50 = 1

            ' MedianSymbols
            NumSyms = GlobalSettings.DefaultStartIndex
            ' NumSyms is taken from GlobalSettings and later sizes Legend.GroupOrder and
            ' Legend.GroupLabels, so it must be set before the legend block.
            MedianSymbols.Initialize(0, _ObjectNumType.Group, _ObjectFormatSource.SingleBase, 0, Color.LimeGreen, 100, 0, 140, 80)
            With MedianSymbols.Group(0)
                .Fill.Initialize(Color.White)
                .BorderColor = Color.Black
                .BorderWidth = 0
                .PcntSize = 70
            End With

            ' OutlierMildSymbols OutlierSevereSymbols
            If NumFactors = 1 Then
                ' Both branches give 35, so the outlier symbol size currently does not depend on
                ' the number of factors.
                i = 35
            Else
                i = 35
            End If
            Box.Side(0).OutlierMildSymbols.Initialize(0, _ObjectNumType.Group, FunctionId, 0, Color.Yellow, i, 0, 140, 80)
            Box.Side(1).OutlierMildSymbols.Initialize(0, _ObjectNumType.Group, FunctionId, 0, Color.Yellow, i, 0, 140, 80)
            Box.Side(0).OutlierSevereSymbols.Initialize(0, _ObjectNumType.Group, FunctionId, 0, Color.Red, i, 0, 140, 80)
            Box.Side(1).OutlierSevereSymbols.Initialize(0, _ObjectNumType.Group, FunctionId, 0, Color.Red, i, 0, 140, 80)

            ' DotPlot
            DotPlot.Initialize(0, _ObjectNumType.Group, FunctionId, 0, Color.Black, 35, 0, 140, 80)
            With DotPlot.Group(0)
                .Fill.Initialize(Color.Blue)
                .BorderColor = Color.Black
                .BorderWidth = 0
                .PcntSize = 40
            End With

            ' Each element gets its own second Assign value. These calls come after the fills were
            ' initialized, because a later Initialize on the same fills would replace them.
            Density.Fill.Assign(255, 218) ' Default cream.
            ' Makes box transparent so that density mirror is visiable.
            Box.Side(0).BoxFill.Assign(255, 134)
            Box.Side(1).BoxFill.Assign(255, 134)
            ErrBar.Fill.Assign(255, 162)
            HP.Histo.FillG.ApplyColors(255, 106)
            PTile.Assign(255, 144)
            DotPlot.SetTransparency(255, 78) ' Transparent to show mirror dot plot.
            DotPlot.SetStackDefaults(40)

            ' ExtraSymbols
            AxisHelper.InitializeSymbolGroups(1, 1, ExtraSymbols)

            ' Scaleing margins for 3.5x bigger Preview. no effect on print.
            PD.Margin(2) = 12
            ' Index 1 gets 30 and the other three margins get 12.
            PD.Margin(3) = 12
            PD.Margin(0) = 12
            PD.Margin(1) = 30

            ' Add text on the median line.
            DataLabelPosition = 4 ' middle of median
            ' The data label starts with empty text under flag 0 and layout preset 14, positioned
            ' by DataLabelPosition 4.
            DataLabel.SetText(0, "")
            DataLabel.ApplyLayoutPreset(14)

            ' Box
            Labs.Title1(2).SetText(1, StringTable.ReadString(564964))
            ' ApplyDefaultTitles runs after these titles are set, so anything it assigns to the
            ' same titles takes precedence.
            Labs.Title1(2).ApplyLayoutPreset(2)
            Labs.Title2(2).SetText(1, StringTable.ReadString(230843))
            Labs.Title2(2).ApplyLayoutPreset(2)
            LabelSetup.ApplyDefaultTitles(Labs)

            ' X Axis Label
            Select Case e
                ' Only MeansPlot, DiffsPlot and DiffsPlot1 receive an x-axis title here. Other
                ' input kinds keep whatever Labs.Reset and ApplyDefaultTitles left.
                Case _ProcDataInputType.MeansPlot, _ProcDataInputType.DiffsPlot, _ProcDataInputType.DiffsPlot1
                    Labs.Title1(3).SetText(1, StringTable.ReadString(565694))
                    Labs.Title1(3).ApplyLayoutPreset(2)
            End Select

            ' LegendBP
            LegendBP.Version = 0
            LegendBP.DisplayAs = 0
            LegendBP.LabColorSource = 0
            ' NumLab 15 gives entries 0..15, 16 in all. Each entry's text is one table string
            ' followed by the entry's index, so entry 3 ends in "3".
            LegendBP.NumLab = 15
            ReDim LegendBP.Lab(LegendBP.NumLab)
            For Groups = 0 To LegendBP.NumLab
                With LegendBP.Lab(Groups)
                    .TxT.SetText(1, StringTable.ReadString(565701) & Groups.ToString)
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
            Next Groups
            ' Only the PercentileFrm2 form marks entry 1 as having a custom title.
            If Formtype = _FormType.PercentileFrm2 Then LegendBP.Lab(1).CustomTitle = 1

            ' LEGEND
            Legend.ActiveOnlyIfMultiGroups = 1
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            ' EntryOrder gets the identity order 0..3, which is four entries.
            Legend.NumEntryOrder = 3
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For GroupId = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(GroupId) = GroupId
            Next GroupId
            Legend.Fill.Initialize(Color.White)
            Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Legend.FrameAddEnds.SetActive(0)

            ' <<<<<<<<<<Legend Label>>>>>>>>>>>>>>>>>>>>>>>>>>>
            If Formtype = _FormType.PercentileFrm1 Then
                F = StringTable.ReadString(97105)
            Else
                F = StringTable.ReadString(564971)
            End If
            F = CellClassifier.ChooseByFlag(NumFactors, F, StringTable.ReadString(564978))
            Legend.Label.SetText(1, F)
            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.SetText(0, StringTable.ReadString(29079))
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
            Legend.Position = 10 ' outside right.
            Legend.Inside = 0
            Legend.Transparency = 0
            Legend.GLabColorSource = 0

            ' GroupOrder Legend.GroupOrder
            ReDim Legend.GroupOrder(NumSyms)
            ' The loop starts at 1, so GroupOrder(0) keeps its default value. If NumSyms is below
            ' 1 the loop does not run at all.
            For cnt1 = 1 To NumSyms
                Legend.GroupOrder(cnt1) = cnt1
            Next cnt1
            ' GLab
            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            For GroupId = 0 To Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, GroupId, Legend.GroupLabels(GroupId))
            Next GroupId
            Legend.GLabUseActualSymSize = 1
            Legend.VertSpacingType = 1
            Legend.GLabSymDisplayType = 0

            ' TLab
            Legend.TLabColorSource = 0
            Legend.TLabWidthSource = 0
            ' NumTLab is 4 or 8 depending on NumFactors. The text block below writes indexes 1..4
            ' for one factor and 1..8 otherwise, so it relies on this choice agreeing with that
            ' test.
            Legend.NumTLab = CellClassifier.ChooseByFlag(NumFactors, 4, 8)
            ReDim Legend.TextLabels(Legend.NumTLab)
            For SubgroupId = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, SubgroupId, Legend.TextLabels(SubgroupId))
            Next SubgroupId

            ' The Summary, MeansPlot and diffs kinds share one layout and differ only in the
            ' second label, Sub2Name. Every other kind uses the fixed strings of the Else branch.
            If e = _ProcDataInputType.Summary Or e = _ProcDataInputType.MeansPlot Or e = _ProcDataInputType.DiffsPlot Or e = _ProcDataInputType.DiffsPlot1 Then
                Dim Sub2Name As String = ""
                Select Case e
                    Case _ProcDataInputType.Summary
                        Sub2Name = StringTable.ReadString(83455)

                    Case _ProcDataInputType.MeansPlot
                        Sub2Name = StringTable.ReadString(108516)

                    Case _ProcDataInputType.DiffsPlot, _ProcDataInputType.DiffsPlot1
                        Sub2Name = StringTable.ReadString(120202)
                End Select
                ' With more than one factor, entries 4..6 repeat the pattern of entries 1..3, and
                ' entries 7 and 8 both receive the same string. Entry 0 is configured but gets no
                ' text here.
                If NumFactors = 1 Then
                    Legend.TextLabels(1).TxT.Text = StringTable.ReadString(120131)
                    Legend.TextLabels(2).TxT.Text = Sub2Name
                    Legend.TextLabels(3).TxT.Text = StringTable.ReadString(120254)
                    Legend.TextLabels(4).TxT.Text = StringTable.ReadString(108516)
                Else
                    Legend.TextLabels(1).TxT.Text = StringTable.ReadString(120131)
                    Legend.TextLabels(2).TxT.Text = Sub2Name
                    Legend.TextLabels(3).TxT.Text = StringTable.ReadString(120254)

                    Legend.TextLabels(4).TxT.Text = StringTable.ReadString(120131)
                    Legend.TextLabels(5).TxT.Text = Sub2Name
                    Legend.TextLabels(6).TxT.Text = StringTable.ReadString(120254)
                    Legend.TextLabels(7).TxT.Text = StringTable.ReadString(108516)
                    Legend.TextLabels(8).TxT.Text = StringTable.ReadString(108516)
                End If
            Else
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
            End If

            ' VLab
            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0
            ' The value and symbol label arrays each get two entries, 0 and 1, configured as kinds
            ' 3 and 4 respectively.
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For SubgroupId = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, SubgroupId, Legend.ValueLabels2(SubgroupId))
            Next SubgroupId

            ' SLab
            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For j = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, j, Legend.SymbolLabels(j))
            Next j

            ' Line
            NumLines = 1
            ReDim Line(NumLines)
            For FunctionId = 1 To NumLines
                Line(FunctionId).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            Next FunctionId
            ' Index 1 holds horizontal lines and index 0 vertical ones. Only DiffsPlot and
            ' DiffsPlot1 activate GridLine1(1), giving it caption text and a detailed red style.
            With GridLine1(1) ' Reference lines
                If e = _ProcDataInputType.DiffsPlot Or e = _ProcDataInputType.DiffsPlot1 Then
                    .Active = 1
                    .Txt = StringTable.ReadString(5922)
                    .Line.ConfigureDetailed(_ObjectNumType.One, _ObjectFormatSource.SingleBase, 0, 0, 0, 17, 1, Color.Red)
                Else
                    .Active = 0
                    .Txt = ""
                    .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                End If
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0) ' Reference lines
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

            ' XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
            ' AXIS,META,EXTEND, REFERENCE AND GRID LINES
            ' XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1

            ' Only axes 0 and 3 are active and draw their line and major ticks. Axes 0 and 1 share
            ' scale 1, and axes 2 and 3 share scale 0.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1  ' 0=arithmetic 1=log
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1  ' 0=arithmetic 1=log
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 0  ' 0=arithmetic 1=log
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
                .Scale = 0  ' 0=arithmetic 1=log
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With

            ' Labels
            'NOTE the meta file does not scale correctly when very wide.
            F = StringTable.ReadString(207165)
            If PlotType = ZENDEZO.Enums.PlotKind.Second Then
                Select Case e
                    Case _ProcDataInputType.Summary
                        F = F & StringTable.ReadString(565764)

                    Case _ProcDataInputType.MeansPlot, _ProcDataInputType.DiffsPlot, _ProcDataInputType.DiffsPlot1
                        ' This value is set from above.

                    Case Else
                        F = StringTable.ReadString(565783) & F & StringTable.ReadString(565764)
                End Select
            End If
            Axis(0).Label.SetText(1, F) ' Y axis
            ' Each axis gets two layout presets in a different order (8 then 6, 8 then 7, 7 then
            ' 8, 6 then 8), so wherever two presets touch the same setting, the second one wins.
            Axis(0).Label.ApplyLayoutPreset(8) ' Offset value is overwriten by the axis label position table.
            ' The order of overwrites is symetric so that the axis and axes labels alternate sides.
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.SetText(0, F) ' Y axis 2
            Axis(1).Label.ApplyLayoutPreset(8)
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.SetText(0, StringTable.ReadString(564971)) ' X axis
            Axis(2).Label.ApplyLayoutPreset(7)
            Axis(2).Label.ApplyLayoutPreset(8)
            Axis(3).Label.SetText(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(6)
            Axis(3).Label.ApplyLayoutPreset(8)

            ' REF
            With Axis(0) ' Vertical axis
                ' NumRefs = 0 still leaves RefValue and RefLab with one element, index 0, which is
                ' cleared explicitly.
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorList = ""
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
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
                .Ref.Label.SetText(1, "")
                .Ref.Label.ApplyLayoutPreset(3)
                .Ref.Label.ApplyLayoutPreset(4)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With

            ' Axis(1).Ref is built from the finished Axis(0).Ref, so this line must follow the
            ' With block. Its alignment, activity and label flags are then changed.
            Axis(1).Ref = CType(Axis(0).Ref.Clone(), LegendStructures.RefStructure)
            Axis(1).Ref.Label.HortAlign(0) = 0 ' to the left.
            Axis(1).Ref.Label.HortAlign(1) = 1 ' Right alignment.
            Axis(1).Ref.Active = 0 ' No ref.
            Axis(1).Ref.Label.Active = 0 ' No labels.

            ' All axes labels on right side except minor horizontal axis.
            With Axis(3)
                ' Axis(3) matches the Axis(0) setup except for MinorType 1 and the reversed order
                ' of its two label presets.
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorList = ""
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1
                .Ref.MinorType = 1
                .Ref.MinorCountIn = 1
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = 1
                .Ref.MinHold = ""
                .Ref.MaxHold = ""
                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""
                .Ref.Label.SetText(1, "")
                .Ref.Label.ApplyLayoutPreset(4)
                .Ref.Label.ApplyLayoutPreset(3)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(2) starts from the completed Axis(3) reference settings, then is made inactive
            ' with hidden labels.
            Axis(2).Ref = CType(Axis(3).Ref.Clone(), LegendStructures.RefStructure)
            With Axis(2)
                .Ref.Active = 0 ' No refference info.
                .Ref.Label.Active = 0 ' No labels.
                .Ref.Label.HortAlign(0) = 0 ' to the left.
                .Ref.Label.HortAlign(1) = 1 ' Right alignment.
            End With

            ' Grid lines
            Grid25.ApplyPreset(2)
            Grid50.ApplyPreset(2)
            Grid75.ApplyPreset(2)

            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)

            ' Runs last, so any field it assigns replaces the value set above.
            InitializeDefaults()

        End Sub
    End Structure

End Module
End Namespace
