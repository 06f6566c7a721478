' Fills a forest plot settings structure with its starting defaults in a single `Initialize` call.
' It covers the average marker and line, ordering and symbol sizing, data limits, bar and
' connect-line styles, the legend and its label lists, grid and extension lines, and four axes
' with their tick, reference and grid settings. Three choices depend on `PlotSubType`, which this
' method reads but never sets: the data ranges, the scale of `Axis(0)` and `Axis(1)`, and the
' reference-line text. Order matters throughout. Arrays are sized with `ReDim` or allocation calls
' before they are indexed, `Axis` is reset before any element is configured, and one reference
' block is finished before another axis is cloned from it. All visible text is read from
' `StringTable` by numeric id.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.CalcEngine
Imports TXTextControl
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports RENLEVO
Imports System.Security.Cryptography
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module ForestPlotRenderer
#Region "ForestPlotStructure"

    Partial Structure ForestPlotStructure
        Implements ICloneable

        ''' <summary>
        ''' Stores `plotFormType` in `Formtype`. `PlotSubType` must already hold its intended value
        ''' when this runs, because it selects limits, axis scale and line text below.
        ''' </summary>
        Friend Sub Initialize(ByVal plotFormType As _FormType)

            Dim i As Integer
            Dim s As String
            Dim symTotal As Integer

            ShowAverageSymbol = 1
            ShowAverageLine = 1
            With AverageSymbol
                .ConfigureSymbol(-5, Drawing.Color.Yellow)
            End With
            AverageLine.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Drawing.Color.Black)
            AverageLineAddEnds.SetActive(0)
            ShowOrdered = 1
            ShowOrderByGroups = 1
            ShowSymbolsProportional = 1
            ' Bounds for symbol sizes, applied when `ShowSymbolsProportional` is on: symbols span
            ' 50 to 150 percent.
            SizePercentMin = 50
            SizePercentMax = 150
            AverageLabel = StringTable.ReadString(181901)
            BarS.BarOrDot = _BarOrDot.Dot
            Formtype = plotFormType
            NumFactors = 1

            Legend.ShowGroups = 1
            Legend.Active = 1

            ' Runs before any `Axis` element is touched, because later blocks index `Axis(0)`
            ' through `Axis(3)`.
            PlotRenderer3.ResetAxisParams(3, Axis)
            ' `ReDim` without `Preserve` discards any earlier grid lines and leaves indexes 0 and
            ' 1, both of which are configured near the end of this method.
            ReDim GridLine1(1)
            ReDim GridLine2(1)

            With Legend
                .InitializeMargins()
            End With

            ' `Labs` is reset here, before its index-2 titles and default titles are written
            ' further down.
            With Labs
                .Reset()
            End With

            ' `PlotData` and `Meta` are allocated before `Meta.iExtend` and `PlotData.Margin` are
            ' written by index later on.
            With PlotData
                .AllocateArrays()
            End With

            With Meta
                .AllocateArrays()
            End With

            DataLimits.Version = 0

            ' `NumFactors` was set to 1 just above, so the single-factor limits apply: ten groups,
            ' 3 `Grp1s`, 4 `Grp2s` and one point per group.
            If NumFactors = 1 Then
                DataLimits.NumGroups = 10
                DataLimits.NumGrp1s = 3
                DataLimits.NumGrp2s = 4
            Else
                DataLimits.NumGroups = 3
                DataLimits.NumGrp1s = 2
                DataLimits.NumGrp2s = 3
            End If
            DataLimits.NumPointsPerGroup = 1
            DataLimits.Custom = 0

            ' `PropsRD`, `Means` and `HazardRatios` get a range around zero (-5 to 5, X 2 to 4).
            ' `PropsOR` and every other subtype get 0.001 to 20 with X 1 to 10. The same grouping
            ' later sets `Axis` scale 1 versus 2.
            Select Case PlotSubType
                Case _ForestSubType.PropsRD, _ForestSubType.Means, _ForestSubType.HazardRatios
                    DataLimits.Y1Min = -5
                    DataLimits.Y1Max = 5
                    DataLimits.XMin = 2
                    DataLimits.XMax = 4
                Case Else
                    DataLimits.Y1Min = 0.001
                    DataLimits.Y1Max = 20
                    DataLimits.XMin = 1
                    DataLimits.XMax = 10
            End Select

            DataLimits.Y2Min = 10
            DataLimits.Y2Max = 100
            DataLimits.PercentOutlier = 0

            symTotal = CellClassifier.ChooseByFlag(NumFactors, 0, 2)

            ' Runs before the next line, so the explicit `ShowBarChart = 0` wins over anything the
            ' helper sets.
            ApplyBarDefaults(NumFactors, BarS)
            BarS.ShowBarChart = 0

            ' `s` holds the title text until it is used for `Title1(2)`. It is then reused for the
            ' legend label, so the title assignment must come first.
            s = StringTable.ReadString(564964)

            If NumFactors = 1 Then
                GapGroup = 20
                GapSubgroup = 0
            Else
                GapGroup = 20
                GapSubgroup = 20
            End If

            ' `Order` holds 17 entries, 0 through 16, set to the identity order: `Order(5) = 5`.
            NumOrder = 16
            ReDim Order(NumOrder)
            For i = 0 To NumOrder
                Order(i) = i
            Next i

            ' Each `ReDim` gives 1001 default slots, indexes 0 to 1000, with no content carried
            ' over.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            With PlotData
                .Orientation = 1
                .DataWidth = 500
                .DataHeight = 500
                .BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Drawing.Color.Black)
                .BackgroundFrameAddEnds.SetActive(0)
                .BackgroundFill.Initialize(Drawing.Color.White)
                .InteriorFill.Initialize(Drawing.Color.White)
                .BackgroundTransparency = 0
                .InteriorTransparency = 0
                .ShowBackgroundFill = 1
                .ShowBackgroundFrame = 0
                .ShowInteriorFill = 1
            End With

            ' The connect lines get a vertical black style even though both are hidden below, so
            ' switching them on later shows a defined style.
            AxisHelper.InitLineStyle(_LineDirection.Vertical, Drawing.Color.Black, BarS.ConnectBetweenMeans)
            AxisHelper.InitLineStyle(_LineDirection.Vertical, Drawing.Color.Black, BarS.ConnectWithinMeans)
            BarS.ShowConnectBetweenMeans = 0
            BarS.ShowConnectWithinMeans = 0

            ' `NumSyms` sizes `GroupOrder` and the group-label list in the legend. If it is 0, the
            ' 1-based loop there runs no times and only index 0 exists.
            NumSyms = GlobalSettings.DefaultStartIndex

            If NumFactors = 1 Then
                i = 70
            Else
                i = 50
            End If

            ExtraSymbols.Initialize(1, _ObjectNumType.One, _ObjectFormatSource.SingleBase, 1, Drawing.Color.Red, 100, 0, 140, 80)

            ' Three margin slots get 12 and index 1 gets 30.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 30

            DataLabelFormat.SetDefaults(0)
            DataLabelFormatPct.SetDefaults(2)
            DataLabelPosition = 0
            DataLabel.SetText(0, "")
            DataLabel.ApplyLayoutPreset(14)
            DataLabelPct.SetText(0, "")
            DataLabelPct.ApplyLayoutPreset(14)

            ' Only index 2 of each title array is set here. `Title1(2)` receives the text read
            ' into `s` above, and `Title2(2)` an empty text.
            With Labs
                .Title1(2).SetText(1, s)
                .Title1(2).ApplyLayoutPreset(13)
                .Title2(2).SetText(0, "")
                .Title2(2).ApplyLayoutPreset(2)
            End With

            ' Called after the index-2 titles are written, so it sees those values.
            LabelSetup.ApplyDefaultTitles(Labs)

            With Legend
                .ActiveOnlyIfMultiGroups = 1
                .NumColumns = 0
                .EntryDirection = 0
                .NumEntryOrder = 2
                ' `EntryOrder` gets indexes 0 to 2, each mapped to itself.
                ReDim .EntryOrder(.NumEntryOrder)
                For i = 0 To .NumEntryOrder
                    .EntryOrder(i) = i
                Next i
                .Fill.Initialize(Drawing.Color.White)
                .Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Drawing.Color.Black)
                .FrameAddEnds.SetActive(0)

                ' `s` is overwritten here with the legend label text, after the title already took
                ' the earlier value.
                s = StringTable.ReadString(564978)
                .Label.SetText(1, s)
                .Label.ApplyLayoutPreset(5)
                .Label2.SetText(0, StringTable.ReadString(25166))
                .Label2.ApplyLayoutPreset(5)
                .ShiftH = 0
                .ShiftV = 0
                .Width = 200
                .Height = 200
                .Inside = 0

                .ShowFill = 0
                .ShowFrame = 0
                .MarginInsideBetweenColumns = 10
                .MarginInsideBetweenSymText = 7

                ' All four inner legend margins are 10 and all four outer margins are 20, so the
                ' legend box is padded evenly on every side.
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
                .Inside = 0
                .Transparency = 0
                .GLabColorSource = 0
                ' `GroupOrder` is sized 0 to `NumSyms`, but the loop fills from 1, so index 0
                ' stays 0. With `NumSyms = 3` the array is {0, 1, 2, 3}.
                ReDim .GroupOrder(NumSyms)
                For i = 1 To NumSyms
                    .GroupOrder(i) = i
                Next i
                .NumGLab = NumSyms
                ' `GroupLabels` has `NumGLab + 1` slots and every one, index 0 included, is passed
                ' to `ConfigureLegendGroup` with kind 1. The text, value and symbol lists below
                ' use kinds 2, 3 and 4.
                ReDim .GroupLabels(.NumGLab)

                For i = 0 To .NumGLab
                    PlotRenderer3.ConfigureLegendGroup(1, i, .GroupLabels(i))
                Next i

                .GLabUseActualSymSize = 1
                .VertSpacingType = 1

                .GLabSymDisplayType = 0

                .TLabColorSource = 0
                .TLabWidthSource = 0
                ' The branch below writes text up to index 4 for one factor and up to index 8
                ' otherwise. `NumTLab` must reach that bound, or those assignments fail with an
                ' index error.
                .NumTLab = CellClassifier.ChooseByFlag(NumFactors, 4, 8)
                ReDim .TextLabels(.NumTLab)

                For i = 0 To .NumTLab
                    PlotRenderer3.ConfigureLegendGroup(2, i, .TextLabels(i))
                Next i

                ' The two-factor list repeats the first three ids at indexes 1–3 and 4–6, then
                ' puts the closing id at both 7 and 8. Index 0 keeps whatever
                ' `ConfigureLegendGroup` gave it.
                If NumFactors = 1 Then
                    .TextLabels(1).TxT.Text = StringTable.ReadString(565718)
                    .TextLabels(2).TxT.Text = StringTable.ReadString(108694)
                    .TextLabels(3).TxT.Text = StringTable.ReadString(565741)
                    .TextLabels(4).TxT.Text = StringTable.ReadString(108516)
                Else
                    .TextLabels(1).TxT.Text = StringTable.ReadString(565718)
                    .TextLabels(2).TxT.Text = StringTable.ReadString(108694)
                    .TextLabels(3).TxT.Text = StringTable.ReadString(565741)
                    .TextLabels(4).TxT.Text = StringTable.ReadString(565718)
                    .TextLabels(5).TxT.Text = StringTable.ReadString(108694)
                    .TextLabels(6).TxT.Text = StringTable.ReadString(565741)

                    .TextLabels(7).TxT.Text = StringTable.ReadString(108516)
                    .TextLabels(8).TxT.Text = StringTable.ReadString(108516)
                End If

                .VLabColorSource = 0
                .VLabWidthSource = 0
                ' Value and symbol label lists each get two slots, indexes 0 and 1, and both slots
                ' are configured.
                .NumVLab = 1
                ReDim .ValueLabels2(.NumVLab)
                For i = 0 To .NumVLab
                    PlotRenderer3.ConfigureLegendGroup(3, i, .ValueLabels2(i))
                Next i

                .SLabColorSource = 0
                .SLabUseActualSymSize = 1
                .SLabDisplayAsSquares = 0
                .NumSLab = 1
                ReDim .SymbolLabels(.NumSLab)

                For i = 0 To .NumSLab
                    PlotRenderer3.ConfigureLegendGroup(4, i, .SymbolLabels(i))
                Next i
            End With

            NumLines = 1

            ' `Line` gets indexes 0 and 1, but the loop starts at 1, so only `Line(1)` is
            ' configured here.
            ReDim Line(NumLines)

            For i = 1 To NumLines
                With Line(i)
                    .Configure(0, 1, 2, 0, 0,
                               1, 1, Drawing.Color.Red, "", "", "", "")
                End With
            Next i

            BarExtendLine.Active = 1
            ' Although four subtypes are listed, only two texts result. `Means`, `HazardRatios`
            ' and `PropsRD` read id 5922, while `PropsOR` and any other subtype read 28406.
            ' `GridLine1(1)` repeats this choice.
            Select Case PlotSubType
                Case _ForestSubType.Means
                    BarExtendLine.Txt = StringTable.ReadString(5922)
                Case _ForestSubType.HazardRatios
                    BarExtendLine.Txt = StringTable.ReadString(5922)
                Case _ForestSubType.PropsOR
                    BarExtendLine.Txt = StringTable.ReadString(28406)
                Case _ForestSubType.PropsRD
                    BarExtendLine.Txt = StringTable.ReadString(5922)
                Case Else
                    BarExtendLine.Txt = StringTable.ReadString(28406)
            End Select

            BarExtendLine.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)
            BarExtendLine.LineAddEnds.SetActive(1)

            ' The cumulative line is inactive, but its text and style are filled so it renders
            ' consistently if turned on.
            CumLine.Active = 0
            CumLine.Txt = StringTable.ReadString(28406)
            CumLine.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)
            CumLine.LineAddEnds.SetActive(1)

            ' Index 1 of each grid-line pair is horizontal and dark blue, and index 0 is vertical
            ' and dark red. All four start inactive.
            With GridLine1(1)
                .Active = 0
                Select Case PlotSubType
                    Case _ForestSubType.Means
                        .Txt = StringTable.ReadString(5922)
                    Case _ForestSubType.HazardRatios
                        .Txt = StringTable.ReadString(5922)
                    Case _ForestSubType.PropsOR
                        .Txt = StringTable.ReadString(28406)
                    Case _ForestSubType.PropsRD
                        .Txt = StringTable.ReadString(5922)
                    Case Else
                        .Txt = StringTable.ReadString(28406)
                End Select
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)

                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.DarkRed)
                .LineAddEnds.SetActive(1)

            End With

            ' Indexes 0 to 3 of `Meta.iExtend` and `iExtendActive` are written, so
            ' `AllocateArrays` above must provide at least four slots in each.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1

            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1

            ' `Axis(0)` and `Axis(3)` are the visible axes, with the axis active, its line shown
            ' and major ticks on. `Axis(1)` and `Axis(2)` are configured the same way but left
            ' inactive.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                ' Scale follows the subtype grouping used for the data limits: 1 for `Means`,
                ' `HazardRatios` and `PropsRD`, and 2 for `PropsOR` and everything else. `Axis(2)`
                ' and `Axis(3)` use scale 0 whatever the subtype.
                Select Case PlotSubType
                    Case _ForestSubType.Means
                        .Scale = 1
                    Case _ForestSubType.HazardRatios
                        .Scale = 1
                    Case _ForestSubType.PropsOR
                        .Scale = 2
                    Case _ForestSubType.PropsRD
                        .Scale = 1
                    Case Else
                        .Scale = 2
                End Select
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1

            End With

            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                Select Case PlotSubType
                    Case _ForestSubType.Means
                        .Scale = 1
                    Case _ForestSubType.HazardRatios
                        .Scale = 1
                    Case _ForestSubType.PropsOR
                        .Scale = 2
                    Case _ForestSubType.PropsRD
                        .Scale = 1
                    Case Else
                        .Scale = 2
                End Select
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With


            SetForestPlotLabelLayout(Me)

            ' The first argument of `SetText` matches each axis's `Active` value: 1 for `Axis(0)`
            ' and `Axis(3)`, 0 for `Axis(1)` and `Axis(2)`. Each label gets two presets in
            ' sequence, and the order differs by axis (8 then 6 here, 6 then 8 on `Axis(3)`),
            ' which matters wherever the two presets overlap.
            Axis(0).Label.SetText(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(8)
            Axis(0).Label.ApplyLayoutPreset(6)

            Axis(1).Label.SetText(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(8)
            Axis(1).Label.ApplyLayoutPreset(7)

            Axis(2).Label.SetText(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(7)
            Axis(2).Label.ApplyLayoutPreset(8)

            Axis(3).Label.SetText(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(6)
            Axis(3).Label.ApplyLayoutPreset(8)


            ' With `NumRefs = 0`, each `ReDim` leaves a single slot at index 0, which is set to
            ' value 0 and an empty label.
            With Axis(0)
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

            ' `Axis(1)` starts from `Axis(0).Ref` through `Clone`, so the block above must be
            ' complete first. Alignment and both active flags are then changed on `Axis(1)`'s
            ' `Ref`.
            Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 1
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0

            ' Differs from `Axis(0)`'s reference block in `MinorType` (1 instead of 0) and in the
            ' order of the two label presets.
            With Axis(3)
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

            ' `Axis(2)` starts from the finished `Axis(3).Ref` through `Clone`, then is switched
            ' off and realigned like `Axis(1)`.
            Axis(2).Ref = Axis(3).Ref.Clone
            With Axis(2)
                .Ref.Active = 0
                .Ref.Label.Active = 0
                .Ref.Label.HortAlign(0) = 0
                .Ref.Label.HortAlign(1) = 1
            End With

            ' The grid presets split by axis pair: preset 0 for `Axis(0)` and `Axis(1)`, preset 1
            ' for `Axis(2)` and `Axis(3)`.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)

            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)

            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)

            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)


        End Sub

    End Structure

#End Region

End Module
End Namespace
