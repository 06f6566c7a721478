' Builds a mosaic plot into a metafile. It arranges four axes for vertical or horizontal
' orientation and turns each data row's value into a percentage of its first-level and
' first-two-level group totals. It then sets axis ranges, fills title and label templates, lays
' out the legend and axes, and writes titles, labels, axis numbers, cells and the legend in an
' order taken from e.Order. State flows through the MosaicPlotStructure e, whose Meta, Axis, MPD,
' PD and Legend members are filled step by step, and later steps read values that earlier steps
' store, so the call order matters. The background worker is polled between phases and before each
' drawing step, and a pending cancellation leaves early with the graphics and metafile disposed by
' their Using blocks.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Namespace Reporting

Partial Module MosaicPlotting
    ''' <summary>
    ''' Works in place on d: its rows get percentage Y and Z values and, when rotated, its text
    ''' labels are swapped, and because d is ByRef the caller sees both changes. e receives the
    ''' axes, lookup tables and layout, and g is only read for CancellationPending.
    ''' </summary>
    Friend Sub DrawMosaicPlot(ByRef d As MosaicInStructure, e As MosaicPlotStructure, ByRef g As System.ComponentModel.BackgroundWorker)

        'local variables
        Dim GroupLevel As Integer
        Dim I, j, ix, iy, iout As Integer
        Dim PlotTitleGrp, HiScale, BLevel, TopPlot As Integer
        Dim ixmin, ixmax, iymin, iymax As Integer
        Dim i3, i4, i5, i6, iio, drawStep As Integer
        Dim HiTitleScale, LoIndepScale, NumNumbers, IndexCount As Integer
        Dim CurGroup() As Integer
        Dim XYPlotData() As LegendStructures.PlotArrayType
        Dim MinGrp, MaxGrp, MinIndep, MaxIndep, GrpMin, GrpMax, Ymin, Ymax, XOut, YOut As Double
        Dim NegFlag, ReturnOK, YReturnOK As Boolean
        Dim XgrpName, ygrpname, TitleGrp3, TitleGrp4 As String


        'set metafile name
        If PathHelper.IsEmptyName(d.SPL.MetaFileName) Then PathHelper.SetDefaultName(d.SPL.MetaFileName)
        ' The name, first defaulted on d.SPL when empty, is the one CreateMetafile opens further
        ' down.
        e.MFName = d.SPL.MetaFileName

        'initialize metafiles
        e.Meta.InitializeAxes(e.PD.Orientation)

        'initialize local ParmSets
        e.PD.AllocateArrays()

        AxisHelper.ApplyAxisLabels(e.Axis, d.SPL.Labels)

        ' These four are side indices reused for titles, axis locations and extents: 0 and 1 bound
        ' the plot horizontally and 2 and 3 vertically, as the interior box below shows.
        PlotTitleGrp = 2
        HiScale = 3
        BLevel = 0
        TopPlot = 1

        e.MPD.NumFactors = d.SPL.NumFactors

        'arrange axes
        'Depending on orientation, one of the variable axes could be factor 1 rather
        'than factor 2.  The HiNum and LoNum will correspond to variable axes
        '
        Select Case e.PD.Orientation

            ' Vertical: the group axes sit on sides 2 and 3 and the numeric percentage axes on 0
            ' and 1. HiHort/LoHort and HiVert/LoVert record which axis indices run horizontally
            ' and vertically, for the label and size steps later.
            Case 0    'Vertical
                e.Meta.HighGroup = 2
                e.Meta.LowGroup = 3
                e.Meta.LoNum = 0
                e.Meta.HiNum = 1
                e.Meta.HiHort = e.Meta.HighGroup
                e.Meta.LoHort = e.Meta.LowGroup
                e.Meta.HiVert = e.Meta.HiNum
                e.Meta.LoVert = e.Meta.LoNum
                e.Meta.HortDirection = DirectionStructure.LeftToRight
                e.Meta.VertDirection = DirectionStructure.BottomToTop
                e.Meta.Rotated = False

            ' Horizontal swaps the roles: group axes go on sides 1 and 0 and numeric axes on 3 and
            ' 2, so the horizontal pair is numeric and the vertical pair holds the groups.
            Case 1    'Horizontal
                e.Meta.HighGroup = 1
                e.Meta.LowGroup = 0
                e.Meta.LoNum = 3
                e.Meta.HiNum = 2
                e.Meta.HiHort = e.Meta.HiNum
                e.Meta.LoHort = e.Meta.LoNum
                e.Meta.HiVert = e.Meta.HighGroup
                e.Meta.LoVert = e.Meta.LowGroup
                e.Meta.HortDirection = DirectionStructure.BottomToTop
                e.Meta.VertDirection = DirectionStructure.LeftToRight
                'reverse axes position so plots line up when rotating
                e.Meta.Rotated = True
                ' Clones are taken first because assigning Axis(0) from Axis(3) directly would
                ' overwrite Axis(0) before it is copied into Axis(3). The result reverses the
                ' array: side 0 gets what was on side 3, side 1 what was on side 2, and so on.
                Dim TempAxis(3) As LegendStructures.AxisParmsType
                For I = 0 To 3
                    TempAxis(I) = e.Axis(I).Clone()
                Next I
                e.Axis(0) = TempAxis(3).Clone()
                e.Axis(1) = TempAxis(2).Clone()
                e.Axis(2) = TempAxis(1).Clone()
                e.Axis(3) = TempAxis(0).Clone()
        End Select

        'locate x and y axes
        ix = e.Meta.XAxisIndex
        ' ix and iy index the per-dimension arrays in e.Meta and e.PD (Min, Max, Slope, Intercept,
        ' LogScale), not the axis array.
        iy = e.Meta.YAxisIndex

        ' If CreateMetafile returns Nothing the method returns with nothing drawn; all drawing
        ' below goes through g1 on this metafile.
        Using mf As Metafile = PlotFormFactory.CreateMetafile(e.MFName)

            'is the metafile created
            If IsNothing(mf) Then Exit Sub

            'create graphics object
            Using g1 As Graphics = Graphics.FromImage(mf)
                g1.SmoothingMode = SmoothingMode.AntiAlias
                g1.TextRenderingHint = GlobalSettings.ResultPrecision

                'link x and y axes

                PlotFormFactory.SyncOppositeAxes(e.Axis(e.Meta.HighGroup), e.Axis(e.Meta.LoNum))
                ' Each group axis is synced with a numeric axis (HighGroup with LoNum on the line
                ' above, LowGroup with HiNum here), then all four axes' parameters are loaded by
                ' their index.
                PlotFormFactory.SyncOppositeAxes(e.Axis(e.Meta.LowGroup), e.Axis(e.Meta.HiNum))
                AxisScaling.LoadAxisParams(e.Meta.HighGroup, e.Axis(e.Meta.HighGroup))
                AxisScaling.LoadAxisParams(e.Meta.LowGroup, e.Axis(e.Meta.LowGroup))
                AxisScaling.LoadAxisParams(e.Meta.LoNum, e.Axis(e.Meta.LoNum))
                AxisScaling.LoadAxisParams(e.Meta.HiNum, e.Axis(e.Meta.HiNum))

                e.MPD.LegendFactorNo = d.SPL.LegendFactorNo
                ' Each count is passed through SpecialFunctions.Add with 1 before sizing. The copy
                ' loops below run to that count inclusive, so the d.SPL name arrays must reach
                ' that upper index.
                e.MPD.NumGroups = SpecialFunctions.Add(d.SPL.NumGroups, 1)
                e.MPD.NumGrp1s = SpecialFunctions.Add(d.SPL.NumGrp1s, 1)
                e.MPD.NumGrp2s = SpecialFunctions.Add(d.SPL.NumGrp2s, 1)
                e.MPD.NumGrp3s = SpecialFunctions.Add(d.SPL.NumGrp3s, 1)
                e.MPD.NumGrp4s = SpecialFunctions.Add(d.SPL.NumGrp4s, 1)


                ReDim e.MPD.GroupName(e.MPD.NumGroups), e.MPD.Grp1Name(e.MPD.NumGrp1s)
                ReDim e.MPD.Grp2Name(e.MPD.NumGrp2s), e.MPD.Grp3Name(e.MPD.NumGrp3s)
                ReDim e.MPD.Grp4Name(e.MPD.NumGrp4s)
                ' GroupName is copied from index 1 while the level name arrays start at 0, so
                ' element 0 of GroupName is not copied.
                For I = 1 To e.MPD.NumGroups
                    e.MPD.GroupName(I) = d.SPL.GroupName(I)
                Next I
                For I = 0 To e.MPD.NumGrp1s
                    e.MPD.Grp1Name(I) = d.SPL.Grp1Name(I)
                Next I
                For I = 0 To e.MPD.NumGrp2s
                    e.MPD.Grp2Name(I) = d.SPL.Grp2Name(I)
                Next I
                For I = 0 To e.MPD.NumGrp3s
                    e.MPD.Grp3Name(I) = d.SPL.Grp3Name(I)
                Next I
                For I = 0 To e.MPD.NumGrp4s
                    e.MPD.Grp4Name(I) = d.SPL.Grp4Name(I)
                Next I


                e.PD.NumGroups = d.SPL.NumGroups
                iout = 0

                'initialize maxmin
                ReDim XYPlotData(d.SPL.NumRows)
                ' These scale types and plot limits are the ones ValidateBoundedValue uses to map
                ' each row's first-level group and percentage.
                HiTitleScale = e.Axis(e.Meta.HighGroup).Scale
                LoIndepScale = e.Axis(e.Meta.LoNum).Scale
                MinGrp = e.Axis(e.Meta.LowGroup).Ref.MinPlot
                MaxGrp = e.Axis(e.Meta.LowGroup).Ref.MaxPlot
                MinIndep = e.Axis(e.Meta.LoNum).Ref.MinPlot
                MaxIndep = e.Axis(e.Meta.LoNum).Ref.MaxPlot

                ' The start values lie far outside any data, so the first mapped group position
                ' replaces both GrpMin and GrpMax.
                GrpMin = 1.0E+308
                GrpMax = -1.0E+308
                Ymin = 1.0E+308
                Ymax = -1.0E+308
                NegFlag = False


                'Initialize number of groups and numnumbers arrays
                ReDim e.MPD.iGroup(e.MPD.NumGrp1s, e.MPD.NumGrp2s, e.MPD.NumGrp3s, e.MPD.NumGrp4s)
                ' iGroup maps a four-level index tuple to a group number, and iGrp1 to iGrp4 map a
                ' group number back to each level index. Both are filled in the mapping loop
                ' below.
                ReDim e.MPD.iGrp1(e.MPD.NumGroups), e.MPD.iGrp2(e.MPD.NumGroups)
                ReDim e.MPD.iGrp3(e.MPD.NumGroups), e.MPD.iGrp4(e.MPD.NumGroups)

                Select Case d.SPL.GraphicsInitType

                    Case 2

                    Case Else
                End Select

                'Set Min and Max for SELECTED Y Limits
                If d.YMinMax.Init = 1 Then
                    ' These selected limits are replaced by the fixed 0 to 100 range after the
                    ' mapping loop, so they do not reach the axes.
                    Ymin = d.YMinMax.Min
                    Ymax = d.YMinMax.Max
                End If

                ' Count holds sums at every prefix of the four group levels, with index 0 on a
                ' level standing for the total over that level. Count(0,0,0,0) is the grand total,
                ' Count(g1,0,0,0) a first-level total, and so on. The nested loop sets every cell
                ' to zero before summing.
                ReDim e.MPD.Count(e.MPD.NumGrp1s, e.MPD.NumGrp2s, e.MPD.NumGrp3s, e.MPD.NumGrp4s)
                'Get totals for each grouping level
                '
                For i3 = 0 To e.MPD.NumGrp1s
                    For i4 = 0 To e.MPD.NumGrp2s
                        For i5 = 0 To e.MPD.NumGrp3s
                            For i6 = 0 To e.MPD.NumGrp4s
                                e.MPD.Count(i3, i4, i5, i6) = 0.0#
                            Next i6
                        Next i5
                    Next i4
                Next i3

                ' Each row adds its Y to five cells. Example: rows (Grp1,Grp2,Y) = (1,1,30),
                ' (1,2,10), (2,1,60) give Count(0,0,0,0)=100, Count(1,0,0,0)=40,
                ' Count(2,0,0,0)=60, Count(1,1,0,0)=30 and Count(1,2,0,0)=10.
                For j = 1 To d.SPL.NumRows
                    With d.XYData(j)
                        e.MPD.Count(0, 0, 0, 0) += .Y
                        e.MPD.Count(.Grp1, 0, 0, 0) += .Y
                        e.MPD.Count(.Grp1, .Grp2, 0, 0) += .Y
                        e.MPD.Count(.Grp1, .Grp2, .Grp3, 0) += .Y
                        e.MPD.Count(.Grp1, .Grp2, .Grp3, .Grp4) += .Y
                    End With
                Next j

                ' Z keeps the raw value before Y is rescaled. Y then becomes a percentage of the
                ' row's first-level total, and Z a percentage of its first-two-level subtotal.
                ' With the totals above, row (1,1,30) gets Y=30/0.4=75 and Z=30/0.3=100, and row
                ' (1,2,10) gets Y=25 and Z=100. A total of zero or less leaves the value unscaled,
                ' which also avoids dividing by zero.
                For j = 1 To d.SPL.NumRows
                    d.XYData(j).Z = d.XYData(j).Y
                    If (e.MPD.Count(d.XYData(j).Grp1, 0, 0, 0) > 0) Then
                        d.XYData(j).Y /= (e.MPD.Count(d.XYData(j).Grp1, 0, 0, 0) / 100.0)
                    End If

                    If (e.MPD.Count(d.XYData(j).Grp1, d.XYData(j).Grp2, 0, 0) > 0) Then
                        d.XYData(j).Z /= (e.MPD.Count(d.XYData(j).Grp1, d.XYData(j).Grp2, 0, 0) / 100.0)
                    End If
                Next j

                ' Every row is kept, so iout ends equal to NumRows and XYPlotData holds the rows
                ' at indexes 1 to iout. XOut is the mapped first-level group and YOut the mapped
                ' first-level percentage.
                iout = 0
                For j = 1 To d.SPL.NumRows
                    'both x and y scales are transformed
                    With d.XYData(j)
                        'map grouping values onto graph
                        PlotRenderer3.ValidateBoundedValue(.Grp1, HiTitleScale, MinGrp, MaxGrp, XOut, ReturnOK)

                        PlotRenderer3.ValidateBoundedValue(.Y, LoIndepScale, MinIndep, MaxIndep, YOut, YReturnOK)
                    End With

                    iout += 1
                    With XYPlotData(iout)
                        .Group = d.XYData(j).Group
                        .Grp1 = d.XYData(j).Grp1
                        .Grp2 = d.XYData(j).Grp2
                        .Grp3 = d.XYData(j).Grp3
                        .Grp4 = d.XYData(j).Grp4

                        ' Later rows with the same level tuple overwrite earlier entries, so the
                        ' last row's group number is the one stored.
                        e.MPD.iGroup(.Grp1, .Grp2, .Grp3, .Grp4) = .Group

                        e.MPD.iGrp1(.Group) = .Grp1
                        e.MPD.iGrp2(.Group) = .Grp2
                        e.MPD.iGrp3(.Group) = .Grp3
                        e.MPD.iGrp4(.Group) = .Grp4

                        .X = XOut
                        .Y = YOut
                    End With

                    ' Only the mapped first-level positions set the group axis range; lower levels
                    ' do not widen it.
                    If XOut > GrpMax Then GrpMax = XOut
                    If XOut < GrpMin Then GrpMin = XOut


                Next j

                ' The percentage axis is fixed at 0 to 100, whatever the data or any selected
                ' limits.
                Ymax = 100
                Ymin = 0.0#

                e.PD.PointCount = iout
                ' With no rows, XOut and YOut are still at their default of 0, so both ranges
                ' become 0 to 1, replacing the 0 to 100 set above.
                If iout = 0 Then
                    GrpMin = XOut
                    GrpMax = XOut + 1.0#
                    Ymin = YOut
                    Ymax = YOut + 1.0#
                End If

                'add on to range for multiple factors
                Select Case e.NumFactors
                    ' One factor pads the group range by a full unit on each side and two factors
                    ' by half a unit. For example, groups at 1 to 3 with one factor give 0 to 4.
                    ' Other factor counts get no padding.
                    Case 1
                        GrpMin -= 1.0#
                        GrpMax += 1.0#
                    Case 2
                        GrpMin -= 0.5
                        GrpMax += 0.5
                End Select

                e.BarFillDirection = ZENDEZO.Enums._BarFillDirection.Zero

                e.BarExtendLine.Txt = StringTable.ReadString(5922)

                'with limits in place do extension lines
                'add any comparison extension lines
                PlotFormFactory.FillExtraLinesSingle(e.NumExtensionLines, e.ExtensionLines, e.ExtensionLineAddEnds, e.BarExtendLine)
                ' A custom extension line can widen the percentage range so its value stays in
                ' view; only ExtensionLines(1) is checked.
                If e.NumExtensionLines > 0 Then
                    If e.CustomExtendLine Then
                        If Ymax < e.ExtensionLines(1).Value Then Ymax = e.ExtensionLines(1).Value
                        If Ymin > e.ExtensionLines(1).Value Then Ymin = e.ExtensionLines(1).Value
                    End If
                End If

                ' Runs after the data and extension-line adjustments so it sees the final ranges
                ' before they are stored on the axes.
                ExtendRangeForFill(Ymin, Ymax, e)

                ' Both group axes share one data range and both numeric axes share another, so
                ' paired axes scale alike.
                e.Axis(e.Meta.HighGroup).Ref.DataMax = GrpMax
                e.Axis(e.Meta.HighGroup).Ref.DataMin = GrpMin
                e.Axis(e.Meta.LowGroup).Ref.DataMax = GrpMax
                e.Axis(e.Meta.LowGroup).Ref.DataMin = GrpMin
                e.Axis(e.Meta.LoNum).Ref.DataMax = Ymax
                e.Axis(e.Meta.LoNum).Ref.DataMin = Ymin
                e.Axis(e.Meta.HiNum).Ref.DataMax = Ymax
                e.Axis(e.Meta.HiNum).Ref.DataMin = Ymin

                ' Exiting here leaves both Using blocks, disposing the graphics and metafile with
                ' only part of the plot set up.
                If g.CancellationPending Then
                    Exit Sub
                End If

                'make array from 1 to iout
                ReDim Preserve XYPlotData(iout)


                AxisScaling.SetAxisSideFlags(e.Axis(e.Meta.LowGroup).Line.Active, e.Axis(e.Meta.LowGroup).Ref.Active, e.Meta.ShowAxis(e.Meta.LoNum), e.Meta.ShowAxis(e.Meta.HiNum))
                AxisScaling.SetAxisSideFlags(e.Axis(e.Meta.LoNum).Line.Active, e.Axis(e.Meta.LoNum).Ref.Active, e.Meta.ShowAxis(e.Meta.LowGroup), e.Meta.ShowAxis(e.Meta.HighGroup))

                e.PD.LogScale(ix) = e.Axis(e.Meta.HighGroup).Scale
                e.PD.LogScale(iy) = e.Axis(e.Meta.LoNum).Scale

                'set the limits of the axes
                PlotFormFactory.ApplyAxisScale(e.Axis(e.Meta.HighGroup), e.Axis(e.Meta.LowGroup), GrpMin, GrpMax, False)
                ' ApplyAxisScale receives each pair with its range, so the limits reach both axes
                ' of a pair together.
                PlotFormFactory.ApplyAxisScale(e.Axis(e.Meta.LoNum), e.Axis(e.Meta.HiNum), Ymin, Ymax, False)

                'The label group order corrects the formatting of the labels when they are rotated
                If e.Meta.Rotated Then
                    ' When rotated, labels 1 and 2 trade places, as do labels 3 and 4, in d.SPL.
                    ' This happens before any template text is filled, since the FillTemplateText
                    ' calls below read d.SPL.
                    XgrpName = d.SPL.Labels.TextLabel1
                    ygrpname = d.SPL.Labels.TextLabel2
                    TitleGrp3 = d.SPL.Labels.TextLabel3
                    TitleGrp4 = d.SPL.Labels.TextLabel4
                    d.SPL.Labels.TextLabel1 = ygrpname
                    d.SPL.Labels.TextLabel2 = XgrpName
                    d.SPL.Labels.TextLabel3 = TitleGrp4
                    d.SPL.Labels.TextLabel4 = TitleGrp3
                End If


                PlotRenderer3.FillTemplateText(e.Axis(e.Meta.HighGroup).Label, d.SPL)
                PlotRenderer3.FillTemplateText(e.Axis(e.Meta.LowGroup).Label, d.SPL)
                PlotRenderer3.FillTemplateText(e.Axis(e.Meta.LoNum).Label, d.SPL)
                PlotRenderer3.FillTemplateText(e.Axis(e.Meta.HiNum).Label, d.SPL)

                PlotRenderer3.FillTemplateText(e.Labs.Title1(PlotTitleGrp), d.SPL)
                PlotRenderer3.FillTemplateText(e.Labs.Title2(PlotTitleGrp), d.SPL)
                PlotRenderer3.FillTemplateText(e.Labs.Title1(HiScale), d.SPL)
                PlotRenderer3.FillTemplateText(e.Labs.Title2(HiScale), d.SPL)

                PlotRenderer3.FillTemplateText(e.Labs.Title1(BLevel), d.SPL)
                PlotRenderer3.FillTemplateText(e.Labs.Title2(BLevel), d.SPL)
                PlotRenderer3.FillTemplateText(e.Labs.Title1(TopPlot), d.SPL)
                PlotRenderer3.FillTemplateText(e.Labs.Title2(TopPlot), d.SPL)

                For GroupLevel = 1 To e.Labs.NumComments
                    PlotRenderer3.FillTemplateText(e.Labs.Comments(GroupLevel), d.SPL)
                Next GroupLevel
                PlotRenderer3.FillTemplateText(e.Legend.Label, d.SPL)
                PlotRenderer3.FillTemplateText(e.Legend.Label2, d.SPL)

                If g.CancellationPending Then
                    Exit Sub
                End If

                ' Numeric axes get their ranges from ComputeAxisRange, while group axes are scaled
                ' with g1, the factor count and d.SPL. The resulting Ref.Minimum and Ref.Maximum
                ' are copied into e.Meta just below, so these calls must come first.
                PlotRenderer3.ComputeAxisRange(e.Axis(e.Meta.LoNum))
                PlotRenderer3.ComputeAxisRange(e.Axis(e.Meta.HiNum))

                LegendDrawing.ComputeAxisScale(e.NumFactors, e.Axis(e.Meta.HighGroup), d.SPL, g1, False)
                LegendDrawing.ComputeAxisScale(e.NumFactors, e.Axis(e.Meta.LowGroup), d.SPL, g1, False)

                e.Meta.Max(ix) = e.Axis(e.Meta.HighGroup).Ref.Maximum
                e.Meta.Min(ix) = e.Axis(e.Meta.HighGroup).Ref.Minimum
                e.Meta.Max(iy) = e.Axis(e.Meta.LoNum).Ref.Maximum
                e.Meta.Min(iy) = e.Axis(e.Meta.LoNum).Ref.Minimum

                'Axis at 0
                ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.LoNum), g1, 0)
                ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.HiNum), g1, 0)
                ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.LowGroup), g1, 0)
                ForestPlotRenderer.MeasureAxisLabels(e.Axis(e.Meta.HighGroup), g1, 0)


                PlotFormFactory.BuildExtraLines(e.NumExtraLines, e.ExtraLines, e.ExtraLineAddEnds, e.GridLine1(0), e.GridLine2(0), e.GridLine1(1), e.GridLine2(1))


                ' The legend lists the levels of the chosen factor, passed through
                ' SpecialFunctions.Smallest with GlobalSettings.DefaultStartIndex. A
                ' LegendFactorNo outside 1 to 4 leaves NumNumbers at 0, so no group is switched
                ' on.
                Select Case d.SPL.LegendFactorNo
                    Case 1 : NumNumbers = SpecialFunctions.Smallest(e.MPD.NumGrp1s, GlobalSettings.DefaultStartIndex)
                    Case 2 : NumNumbers = SpecialFunctions.Smallest(e.MPD.NumGrp2s, GlobalSettings.DefaultStartIndex)
                    Case 3 : NumNumbers = SpecialFunctions.Smallest(e.MPD.NumGrp3s, GlobalSettings.DefaultStartIndex)
                    Case 4 : NumNumbers = SpecialFunctions.Smallest(e.MPD.NumGrp4s, GlobalSettings.DefaultStartIndex)
                End Select


                For I = 1 To NumNumbers
                    e.Legend.GroupLabels(I).ShowGroup = True
                Next I

                LegendLayout.UpdateGroupLegendVisibility(NumNumbers, False, e.Legend)
                LegendLayout.LayoutLegendTitles(1, e.Legend, g1)

                ' The first pass runs before Entry is allocated. The array is then sized from
                ' NumEntries as it stands after that pass, with ten spare slots, and the second
                ' pass works on the new array.
                DrawLegendEntries(1, e, g1)

                e.Legend.Entry = New LegendStructures.LegendEntryStructure(e.Legend.NumEntries + 10) {}

                'get a default value for each entry
                DrawLegendEntries(2, e, g1)


                'Adjust for width of legend
                'adjusts the ll and ur coordinates of the legend
                LegendLayout.FitLegendLayout(e.PD.DataWidth, e.PD.DataHeight, e.Legend)


                If g.CancellationPending Then
                    Exit Sub
                End If


                ' Runs after FitLegendLayout has adjusted the legend corners and before any fill
                ' or drawing is written to g1.
                LayoutAxes(e, g1)

                'Fill in the plotting area
                '
                'create interior fill

                If e.PD.ShowBackgroundFill Then
                    ' The background covers the whole area, from 0 to RightEdge across and 0 to
                    ' Bottom down, while the interior fill below is limited to the axis locations.
                    AxisHelper.FillRectangle(e.PD.BackgroundTransparency, e.PD.BackgroundFill, 0, e.Meta.RightEdge, 0, e.Meta.Bottom, g1)
                End If

                If e.PD.ShowBackgroundFrame Then
                    AxisHelper.DrawBoxOutline(e.PD.BackgroundFrame, 0, e.Meta.RightEdge, 0, e.Meta.Bottom, g1)
                End If

                ' The interior box is built from the four axis locations, each widened by that
                ' side's iExtend: sides 0 and 1 bound it horizontally and sides 2 and 3
                ' vertically.
                ixmin = e.Meta.AxisLoc(BLevel) - e.Meta.iExtend(BLevel)
                ixmax = e.Meta.AxisLoc(TopPlot) + e.Meta.iExtend(TopPlot)
                iymax = e.Meta.AxisLoc(PlotTitleGrp) - e.Meta.iExtend(PlotTitleGrp)
                iymin = e.Meta.AxisLoc(HiScale) + e.Meta.iExtend(HiScale)

                If e.PD.ShowInteriorFill Then
                    AxisHelper.FillRectangle(e.PD.InteriorTransparency, e.PD.InteriorFill, ixmin, ixmax, iymax, iymin, g1)
                End If


                'transform y
                'Min and Max are the minimum and maximum of the dependent variable
                ChartRenderer2.ComputeSlopeIntercept(e.Meta.Min(iy), e.Meta.Max(iy), SpecialFunctions.ToNumber(e.Meta.AxisLoc(e.Meta.LowGroup), 0), SpecialFunctions.ToNumber(e.Meta.AxisLoc(e.Meta.HighGroup), 0), e.Meta.Intercept(iy), e.Meta.Slope(iy))

                ' The y mapping above runs the iy range between the LowGroup and HighGroup axis
                ' positions. This one runs the ix range between the LoNum and HiNum positions. The
                ' group axes then take the ix slope and intercept and the numeric axes the iy
                ' ones, so both axes of a pair convert values alike.
                ChartRenderer2.ComputeSlopeIntercept(e.Meta.Min(ix), e.Meta.Max(ix), SpecialFunctions.ToNumber(e.Meta.AxisLoc(e.Meta.LoNum), 0), SpecialFunctions.ToNumber(e.Meta.AxisLoc(e.Meta.HiNum), 0), e.Meta.Intercept(ix), e.Meta.Slope(ix))
                e.Axis(e.Meta.LowGroup).Intercept = e.Meta.Intercept(ix)
                e.Axis(e.Meta.LowGroup).Slope = e.Meta.Slope(ix)
                e.Axis(e.Meta.HighGroup).Intercept = e.Meta.Intercept(ix)
                e.Axis(e.Meta.HighGroup).Slope = e.Meta.Slope(ix)

                e.Axis(e.Meta.LoNum).Intercept = e.Meta.Intercept(iy)
                e.Axis(e.Meta.LoNum).Slope = e.Meta.Slope(iy)
                e.Axis(e.Meta.HiNum).Intercept = e.Meta.Intercept(iy)
                e.Axis(e.Meta.HiNum).Slope = e.Meta.Slope(iy)
                If g.CancellationPending Then
                    Exit Sub
                End If

                'Due to the limited space for the array index in the metafile Sizes
                'will only be written with an index -1
                AxisHelper.ComputeAxisSizes(-1, e.Axis(e.Meta.LoVert), e.Meta, g1)
                AxisHelper.ComputeAxisSizes(-1, e.Axis(e.Meta.HiVert), e.Meta, g1)
                AxisHelper.ComputeAxisSizes(-1, e.Axis(e.Meta.HiHort), e.Meta, g1)
                AxisHelper.ComputeAxisSizes(-1, e.Axis(e.Meta.LoHort), e.Meta, g1)

                ComputeObjectOrder(e)

                e.BarS.XMin = e.Axis(e.Meta.LowGroup).Ref.Minimum
                e.BarS.XMax = e.Axis(e.Meta.LowGroup).Ref.Maximum


                ' The draw loop walks e.Order from 0 to NumOrder, mapping each entry through
                ' CurGroup to a draw step. Cancellation is checked before each step, so a cancel
                ' stops between steps, and drawStep values outside 0 to 7 draw nothing.
                PlotFormFactory.FillIndexTable(0, IndexCount, CurGroup)
                For iio = 0 To e.NumOrder
                    If g.CancellationPending Then
                        Exit Sub
                    End If

                    drawStep = CurGroup(e.Order(iio))

                    'write out appropriate information to meta file
                    Select Case drawStep
                        ' Titles on sides 2 and 3 are placed within the span between the side 0
                        ' and side 1 axis locations. Titles on sides 0 and 1 are placed within the
                        ' span between sides 2 and 3.
                        Case 0    'titles
                            PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.iPlot(BLevel), e.Meta.iPlot(TopPlot), e.Meta.Title1(PlotTitleGrp), PlotTitleGrp, e.Labs.Title1(PlotTitleGrp), g1)
                            PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.iPlot(BLevel), e.Meta.iPlot(TopPlot), e.Meta.Title2(PlotTitleGrp), PlotTitleGrp, e.Labs.Title2(PlotTitleGrp), g1)

                            PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.iPlot(BLevel), e.Meta.iPlot(TopPlot), e.Meta.Title1(HiScale), HiScale, e.Labs.Title1(HiScale), g1)
                            PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.iPlot(BLevel), e.Meta.iPlot(TopPlot), e.Meta.Title2(HiScale), HiScale, e.Labs.Title2(HiScale), g1)

                            PlotRenderer3.DrawTextLine(e.Meta.Title1(BLevel), e.Meta.AxisLoc(PlotTitleGrp), e.Meta.AxisLoc(HiScale), BLevel, e.Labs.Title1(BLevel), g1)
                            PlotRenderer3.DrawTextLine(e.Meta.Title2(BLevel), e.Meta.AxisLoc(PlotTitleGrp), e.Meta.AxisLoc(HiScale), BLevel, e.Labs.Title2(BLevel), g1)

                            PlotRenderer3.DrawTextLine(e.Meta.Title1(TopPlot), e.Meta.AxisLoc(PlotTitleGrp), e.Meta.AxisLoc(HiScale), TopPlot, e.Labs.Title1(TopPlot), g1)
                            PlotRenderer3.DrawTextLine(e.Meta.Title2(TopPlot), e.Meta.AxisLoc(PlotTitleGrp), e.Meta.AxisLoc(HiScale), TopPlot, e.Labs.Title2(TopPlot), g1)

                        Case 1    'axis labels

                            ' Horizontal axis labels go at the label locations of sides 2 and 3
                            ' and vertical ones at sides 0 and 1. HiHort, LoHort, HiVert and
                            ' LoVert let orientation choose which axis's label lands on each side.
                            PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.AxisLabelLoc(PlotTitleGrp), e.Meta.HiHort, e.Axis(e.Meta.HiHort).Label, g1)
                            PlotRenderer3.DrawTextLineOffset(e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.AxisLoc(BLevel), e.Meta.AxisLoc(TopPlot), e.Meta.AxisLabelLoc(HiScale), e.Meta.LoHort, e.Axis(e.Meta.LoHort).Label, g1)
                            PlotRenderer3.DrawTextLine(e.Meta.AxisLabelLoc(BLevel), e.Meta.AxisLoc(PlotTitleGrp), e.Meta.AxisLoc(HiScale), e.Meta.LoVert, e.Axis(e.Meta.LoVert).Label, g1)

                            PlotRenderer3.DrawTextLine(e.Meta.AxisLabelLoc(TopPlot), e.Meta.AxisLoc(PlotTitleGrp), e.Meta.AxisLoc(HiScale), e.Meta.HiVert, e.Axis(e.Meta.HiVert).Label, g1)

                        ' DrawAxisLabels runs for the horizontal pair here and for the vertical
                        ' pair under the numbers step, each only when that axis's Ref is active.
                        Case 2    'grid lines
                            If e.Axis(e.Meta.HiHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.HiHort), g1, False)
                            If e.Axis(e.Meta.LoHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.LoHort), g1, False)

                        Case 3    'numbers
                            If e.Axis(e.Meta.LoVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.LoVert), g1, False)
                            If e.Axis(e.Meta.HiVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(e.Axis(e.Meta.HiVert), g1, False)

                        ' Steps 4 to 6 all draw cells; drawStep tells DrawMosaicCells which layer to
                        ' draw.
                        Case 4
                            'plots all the data in plot panels
                            DrawMosaicCells(drawStep, e, g1)

                        Case 5
                            'plots all the data in plot panels
                            DrawMosaicCells(drawStep, e, g1)

                        Case 6
                            DrawMosaicCells(drawStep, e, g1)

                        Case 7    'legend
                            If e.Legend.ShowLegend Then DrawLegend(e, g1)
                    End Select
                Next iio

            End Using
        End Using

    End Sub
End Module
End Namespace
