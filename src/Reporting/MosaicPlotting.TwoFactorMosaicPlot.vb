' Renders a two-factor mosaic plot into a metafile. It sums the Y values of each Grp1 by Grp2
' cell, turns each Y into a percentage of its Grp1 total, and scales the points. It then sets the
' axis ranges, with the percentage axis spanning 0 to 100, and fills in the label templates, the
' legend, the layout and the linear mapping of each axis. Last, it draws each plot element in the
' sequence given by MP.Order. MosaicIn is changed in place, since its Y values and, when rotated,
' its text labels are rewritten. A pending cancellation on Worker ends the routine early at
' several checkpoints.
Imports System.Drawing.Imaging

Namespace Reporting
Partial Module MosaicPlotting
    Friend Sub RenderMosaicPlot2(ByRef MosaicIn As MosaicInStructure, ByVal MP As MosaicPlotStructure, ByRef Worker As System.ComponentModel.BackgroundWorker)
        Dim tTitle1 As String
        Dim tTitle2 As String
        Dim tTitle3 As String
        Dim tTitle4 As String
        Dim ia As Integer
        Dim ndx As Integer()
        Dim IndexCount As Integer
        Dim NumClusters As Integer
        Dim WhereX(1) As Integer
        Dim WhereY(1) As Integer

        ' MosaicIn is passed ByRef, so a default metafile name given here is also seen by the
        ' caller.
        If PathHelper.IsEmptyName(MosaicIn.SPL.MetaFileName) Then PathHelper.AssignDefaultName(MosaicIn.SPL.MetaFileName)

        MP.MFName = MosaicIn.SPL.MetaFileName


        'Setup graphical parameters
        MP.Meta.InitializeAxes(MP.PD.Orientation)
        ' The axes must be initialized before the XAxisIndex and YAxisIndex values are read
        ' further down.
        MP.PD.AllocateArrays()
        AxisHelper.ApplyAxisLabels(MP.Axis, MosaicIn.SPL.Labels)

        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim n As Integer
        Dim IVC As Integer
        Dim IVS As Integer
        Dim ID As Integer
        Dim IX As Integer
        Dim IY As Integer
        Dim IC As Integer

        ' These four indices are fixed title and axis slots that match the orientation-0 layout
        ' (HighGroup 2, LowGroup 3, LoNum 0, HiNum 1). Titles and interior bounds use them
        ' whatever the orientation.
        Dim ITG1 As Integer = 2
        Dim ITG2 As Integer = 3
        Dim ITN1 As Integer = 0
        Dim ITN2 As Integer = 1

        MP.MPD.NumFactors = MosaicIn.SPL.NumFactors

        'Set up axis information
        Select Case MP.PD.Orientation
            ' In orientation 0 the group axes (2 and 3) run horizontally and the numeric axes (0
            ' and 1) run vertically.
            Case 0
                MP.Meta.HighGroup = 2
                MP.Meta.LowGroup = 3
                MP.Meta.LoNum = 0
                MP.Meta.HiNum = 1
                MP.Meta.HiHort = MP.Meta.HighGroup
                MP.Meta.LoHort = MP.Meta.LowGroup
                MP.Meta.HiVert = MP.Meta.HiNum
                MP.Meta.LoVert = MP.Meta.LoNum
                MP.Meta.HortDirection = 3 'axis 1 values
                MP.Meta.VertDirection = 5 'axis 2 values
                MP.Meta.Rotated = False
            ' In orientation 1 the group and numeric roles move to the other axis pairs, and the
            ' plot is marked as rotated.
            Case 1
                MP.Meta.HighGroup = 1
                MP.Meta.LowGroup = 0
                MP.Meta.LoNum = 3
                MP.Meta.HiNum = 2
                MP.Meta.HiHort = MP.Meta.HiNum
                MP.Meta.LoHort = MP.Meta.LoNum
                MP.Meta.HiVert = MP.Meta.HighGroup
                MP.Meta.LoVert = MP.Meta.LowGroup
                MP.Meta.HortDirection = 5 'axis 2 values
                MP.Meta.VertDirection = 3 'axis 1 values
                MP.Meta.Rotated = True
                ' The axis array is reversed (0↔3, 1↔2) by way of cloned copies. Assigning in
                ' place would overwrite Axis(0) and Axis(1) before they were read into slots 3 and
                ' 2.
                Dim tempAxis As AxisParmsType() = New AxisParmsType(3) {}
                For ia = 0 To 3
                    tempAxis(ia) = CType(MP.Axis(ia).Clone(), AxisParmsType)
                Next
                MP.Axis(0) = CType(tempAxis(3).Clone(), AxisParmsType)
                MP.Axis(1) = CType(tempAxis(2).Clone(), AxisParmsType)
                MP.Axis(2) = CType(tempAxis(1).Clone(), AxisParmsType)
                MP.Axis(3) = CType(tempAxis(0).Clone(), AxisParmsType)
        End Select

        ' j and m index the per-axis arrays in Meta and PD for the X (group) and Y (numeric)
        ' directions.
        j = MP.Meta.XAxisIndex
        m = MP.Meta.YAxisIndex

        Using MosaicPlotMeta As Metafile = PlotFormFactory.CreateMetafile(MP.MFName)
            ' If the metafile can't be created, the routine ends without drawing anything. The
            ' Using blocks dispose the metafile and the Graphics on every early Return below.
            If IsNothing(MosaicPlotMeta) Then Exit Sub

            Using Gr As Graphics = Graphics.FromImage(MosaicPlotMeta)
                Gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Gr.TextRenderingHint = GlobalSettings.ResultPrecision

                'Rotate Plot by exchanging North/South East/West axes as necessary
                PlotFormFactory.SyncOppositeAxes(MP.Axis(MP.Meta.HighGroup), MP.Axis(MP.Meta.LoNum))
                PlotFormFactory.SyncOppositeAxes(MP.Axis(MP.Meta.LowGroup), MP.Axis(MP.Meta.HiNum))

                'Select appropriate scale types
                AxisScaling.LoadAxisParams(MP.Meta.HighGroup, MP.Axis(MP.Meta.HighGroup))
                AxisScaling.LoadAxisParams(MP.Meta.LowGroup, MP.Axis(MP.Meta.LowGroup))
                AxisScaling.LoadAxisParams(MP.Meta.LoNum, MP.Axis(MP.Meta.LoNum))
                AxisScaling.LoadAxisParams(MP.Meta.HiNum, MP.Axis(MP.Meta.HiNum))

                'Set number of factors and groups
                MP.MPD.LegendFactorNo = MosaicIn.SPL.LegendFactorNo
                MP.MPD.NumGroups = SpecialFunctions.Add(MosaicIn.SPL.NumGroups, 1)
                MP.MPD.NumGrp1s = SpecialFunctions.Add(MosaicIn.SPL.NumGrp1s, 1)
                MP.MPD.NumGrp2s = SpecialFunctions.Add(MosaicIn.SPL.NumGrp2s, 1)
                MP.MPD.NumGrp3s = SpecialFunctions.Add(MosaicIn.SPL.NumGrp3s, 1)
                MP.MPD.NumGrp4s = SpecialFunctions.Add(MosaicIn.SPL.NumGrp4s, 1)
                ReDim MP.MPD.GroupName(MP.MPD.NumGroups)
                ReDim MP.MPD.Grp1Name(MP.MPD.NumGrp1s)
                ReDim MP.MPD.Grp2Name(MP.MPD.NumGrp2s)
                ReDim MP.MPD.Grp3Name(MP.MPD.NumGrp3s)
                ReDim MP.MPD.Grp4Name(MP.MPD.NumGrp4s)
                ' Group names are copied from index 1, while Grp1 and Grp2 names are copied from
                ' index 0, so the source arrays must be at least as long as these counts.
                For i = 1 To MP.MPD.NumGroups
                    MP.MPD.GroupName(i) = MosaicIn.SPL.GroupName(i)
                Next i
                For i = 0 To MP.MPD.NumGrp1s
                    MP.MPD.Grp1Name(i) = MosaicIn.SPL.Grp1Name(i)
                Next i
                For i = 0 To MP.MPD.NumGrp2s
                    MP.MPD.Grp2Name(i) = MosaicIn.SPL.Grp2Name(i)
                Next i

                ' PD keeps the raw group count from the input, not the value stored in
                ' MPD.NumGroups.
                MP.PD.NumGroups = MosaicIn.SPL.NumGroups

                n = 0
                ' PA is indexed from 1 to NumRows, and slot 0 is left unused.
                Dim PA(MosaicIn.SPL.NumRows) As PlotArrayType
                Dim tempH As Integer = MP.Axis(MP.Meta.HighGroup).Scale
                Dim tempW As Integer = MP.Axis(MP.Meta.LoNum).Scale
                Dim XminL As Double = MP.Axis(MP.Meta.LowGroup).Ref.MinPlot
                Dim XmaxL As Double = MP.Axis(MP.Meta.LowGroup).Ref.MaxPlot
                Dim YminL As Double = MP.Axis(MP.Meta.LoNum).Ref.MinPlot
                Dim YmaxL As Double = MP.Axis(MP.Meta.LoNum).Ref.MaxPlot

                ' These are sentinel extremes, so the first scaled X replaces both Xmin and Xmax.
                Dim Xmin As Double = 1.0E+308
                Dim Xmax As Double = -1.0E+308
                Dim Ymin As Double = 1.0E+308
                Dim Ymax As Double = -1.0E+308
                Dim GYC As Boolean = False
                Dim okX As Boolean
                Dim okY As Boolean
                Dim Xo As Double
                Dim Yo As Double


                'Find scaled data points and data limits
                ReDim MP.MPD.iGroup(MP.MPD.NumGrp1s, MP.MPD.NumGrp2s, 0, 0)
                ReDim MP.MPD.iGrp1(MP.MPD.NumGroups)
                ReDim MP.MPD.iGrp2(MP.MPD.NumGroups)

                If MosaicIn.YMinMax.Init = 1 Then 'user specified the Y-axis min/max
                    Ymin = MosaicIn.YMinMax.Min
                    Ymax = MosaicIn.YMinMax.Max
                End If

                'The Count array stores the number of observations in each cell.
                ReDim MP.MPD.Count(MP.MPD.NumGrp1s, MP.MPD.NumGrp2s, 0, 0)
                For IVC = 0 To MP.MPD.NumGrp1s
                    MP.MPD.Count(IVC, 0, 0, 0) = 0
                    For IVS = 0 To MP.MPD.NumGrp2s
                        MP.MPD.Count(IVC, IVS, 0, 0) = 0
                    Next IVS
                Next IVC


                ' Each row's Y is added to its cell, its Grp1 total, its Grp2 total and the grand
                ' total.
                For IX = 1 To MosaicIn.SPL.NumRows
                    With MosaicIn.XYData(IX)
                        MP.MPD.Count(.Grp1, .Grp2, 0, 0) += .Y
                        MP.MPD.Count(.Grp1, 0, 0, 0) += .Y
                        MP.MPD.Count(0, .Grp2, 0, 0) += .Y
                        MP.MPD.Count(0, 0, 0, 0) += .Y
                    End With
                Next IX

                'After the number of observations in each cell were accumulated in the count array,
                'then these data are changed to percentages.
                For IY = 1 To MosaicIn.SPL.NumRows
                    With MosaicIn.XYData(IY)
                        If MP.MPD.Count(.Grp1, 0, 0, 0) > 0 Then
                            .Y /= (MP.MPD.Count(.Grp1, 0, 0, 0) / 100)
                        End If
                    End With
                Next IY
                n = 0
                ' The group code is scaled on the X axis using the HighGroup scale type and the
                ' LowGroup plot limits. The percentage is scaled on Y using the LoNum axis.
                For IX = 1 To MosaicIn.SPL.NumRows
                    With MosaicIn.XYData(IX)
                        '--- Calc linear or log X
                        PlotRenderer3.ValidateBoundedValue(.Grp1, tempH, XminL, XmaxL, Xo, okX)
                        PlotRenderer3.ValidateBoundedValue(.Y, tempW, YminL, YmaxL, Yo, okY)

                        '--- Store linear or log values in array
                        n += 1
                        With PA(n)
                            .Group = MosaicIn.XYData(IX).Group
                            .Grp1 = MosaicIn.XYData(IX).Grp1
                            .Grp2 = MosaicIn.XYData(IX).Grp2
                            MP.MPD.iGroup(.Grp1, .Grp2, 0, 0) = .Group
                            MP.MPD.iGrp1(.Group) = .Grp1
                            MP.MPD.iGrp2(.Group) = .Grp2
                            .X = Xo
                            .Y = Yo
                            'Set data limits
                            If Xo > Xmax Then Xmax = Xo
                            If Xo < Xmin Then Xmin = Xo
                        End With
                    End With
                Next IX

                'Supply limits if necessary
                Ymin = 0.0
                Ymax = 100.0
                MP.PD.PointCount = n
                ' With no rows, Xo and Yo still hold the Double default of 0, so X runs from 0 to
                ' 1 and Y from 0 to 1.
                If n = 0 Then
                    Xmin = Xo
                    Xmax = Xo + 1
                    Ymin = Yo
                    Ymax = Yo + 1.0
                End If
                ' The X range is padded so the outer groups aren't drawn on the frame. For
                ' example, with two factors and codes 1 to 3, the range becomes 0.5 to 3.5.
                Select Case MP.NumFactors
                    Case 1
                        Xmin -= 1.0
                        Xmax += 1.0
                    Case 2
                        Xmin -= 0.5
                        Xmax += 0.5
                End Select

                'Set scales and extend lines due to rotation
                'Note user can override values
                MP.BarFillDirection = ZENDEZO.Enums._BarFillDirection.Zero
                MP.BarExtendLine.Txt = StringTable.ReadString(5922)
                PlotFormFactory.FillExtraLinesSingle(MP.NumExtensionLines, MP.ExtensionLines, MP.ExtensionLineAddEnds, MP.BarExtendLine)


                If MP.NumExtensionLines > 0 Then
                    ' A custom extension line widens the Y range to include its value, but only
                    ' when the line is the first one.
                    If MP.CustomExtendLine Then
                        If Ymax < MP.ExtensionLines(1).Value Then Ymax = MP.ExtensionLines(1).Value
                        If Ymin > MP.ExtensionLines(1).Value Then Ymin = MP.ExtensionLines(1).Value
                    End If
                End If

                'Determine axis starting points.
                ExtendRangeForFill(Ymin, Ymax, MP)

                'plot parameters depend on orientation
                MP.Axis(MP.Meta.HighGroup).Ref.DataMax = Xmax
                MP.Axis(MP.Meta.HighGroup).Ref.DataMin = Xmin
                MP.Axis(MP.Meta.LowGroup).Ref.DataMax = Xmax
                MP.Axis(MP.Meta.LowGroup).Ref.DataMin = Xmin
                MP.Axis(MP.Meta.LoNum).Ref.DataMax = Ymax
                MP.Axis(MP.Meta.LoNum).Ref.DataMin = Ymin
                MP.Axis(MP.Meta.HiNum).Ref.DataMax = Ymax
                MP.Axis(MP.Meta.HiNum).Ref.DataMin = Ymin


                ' This is the first cancellation checkpoint, and it comes before any drawing. Each
                ' later check returns with whatever has been drawn so far.
                If Worker.CancellationPending Then
                    Return
                End If


                ReDim Preserve PA(n)


                ' Each axis's line and reference visibility is passed together with the visibility
                ' flags of the two axes that cross it.
                AxisScaling.SetAxisSideFlags(MP.Axis(MP.Meta.LowGroup).Line.Active, MP.Axis(MP.Meta.LowGroup).Ref.Active, MP.Meta.ShowAxis(MP.Meta.LoNum), MP.Meta.ShowAxis(MP.Meta.HiNum))
                AxisScaling.SetAxisSideFlags(MP.Axis(MP.Meta.LoNum).Line.Active, MP.Axis(MP.Meta.LoNum).Ref.Active, MP.Meta.ShowAxis(MP.Meta.LowGroup), MP.Meta.ShowAxis(MP.Meta.HighGroup))

                'Set Log Scale flag
                MP.PD.LogScale(j) = MP.Axis(MP.Meta.HighGroup).Scale
                MP.PD.LogScale(m) = MP.Axis(MP.Meta.LoNum).Scale

                'Transform X and Y axis values
                PlotFormFactory.ApplyAxisScale(MP.Axis(MP.Meta.HighGroup), MP.Axis(MP.Meta.LowGroup), Xmin, Xmax, False)
                PlotFormFactory.ApplyAxisScale(MP.Axis(MP.Meta.LoNum), MP.Axis(MP.Meta.HiNum), Ymin, Ymax, False)


                'Set axis labels
                If MP.Meta.Rotated Then
                    tTitle1 = MosaicIn.SPL.Labels.TextLabel1
                    tTitle2 = MosaicIn.SPL.Labels.TextLabel2
                    tTitle3 = MosaicIn.SPL.Labels.TextLabel3
                    tTitle4 = MosaicIn.SPL.Labels.TextLabel4
                    MosaicIn.SPL.Labels.TextLabel1 = tTitle2
                    MosaicIn.SPL.Labels.TextLabel2 = tTitle1
                    MosaicIn.SPL.Labels.TextLabel3 = tTitle4
                    MosaicIn.SPL.Labels.TextLabel4 = tTitle3
                End If

                PlotRenderer3.FillTemplateText(MP.Axis(MP.Meta.HighGroup).Label, MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Axis(MP.Meta.LowGroup).Label, MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Axis(MP.Meta.LoNum).Label, MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Axis(MP.Meta.HiNum).Label, MosaicIn.SPL)

                '--- Labs
                '   Titles
                PlotRenderer3.FillTemplateText(MP.Labs.Title1(ITG1), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title2(ITG1), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title1(ITG2), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title2(ITG2), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title1(ITN1), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title2(ITN1), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title1(ITN2), MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Labs.Title2(ITN2), MosaicIn.SPL)

                For ID = 1 To MP.Labs.NumComments
                    PlotRenderer3.FillTemplateText(MP.Labs.Comments(ID), MosaicIn.SPL)
                Next ID

                'Legend
                PlotRenderer3.FillTemplateText(MP.Legend.Label, MosaicIn.SPL)
                PlotRenderer3.FillTemplateText(MP.Legend.Label2, MosaicIn.SPL)

                If Worker.CancellationPending Then
                    Return
                End If

                ' Only the numeric axes get a range computed here. The group axes are scaled next
                ' by the legend routine, using the factor count and the Graphics for text
                ' measurement.
                PlotRenderer3.ComputeAxisRange(MP.Axis(MP.Meta.LoNum))
                PlotRenderer3.ComputeAxisRange(MP.Axis(MP.Meta.HiNum))

                'Plot axes.  Adjust initial X-axis position for numgroupplots.
                LegendDrawing.ComputeAxisScale(MP.NumFactors, MP.Axis(MP.Meta.HighGroup), MosaicIn.SPL, Gr, False)
                LegendDrawing.ComputeAxisScale(MP.NumFactors, MP.Axis(MP.Meta.LowGroup), MosaicIn.SPL, Gr, False)
                'Store meta values


                MP.Meta.Max(j) = MP.Axis(MP.Meta.HighGroup).Ref.Maximum
                MP.Meta.Min(j) = MP.Axis(MP.Meta.HighGroup).Ref.Minimum
                MP.Meta.Max(m) = MP.Axis(MP.Meta.LoNum).Ref.Maximum
                MP.Meta.Min(m) = MP.Axis(MP.Meta.LoNum).Ref.Minimum

                'Plot secondary and optional gridlines
                ForestPlotRenderer.MeasureAxisLabels(MP.Axis(MP.Meta.LoNum), Gr, 0)
                ForestPlotRenderer.MeasureAxisLabels(MP.Axis(MP.Meta.HiNum), Gr, 0)
                ForestPlotRenderer.MeasureAxisLabels(MP.Axis(MP.Meta.LowGroup), Gr, 0)
                ForestPlotRenderer.MeasureAxisLabels(MP.Axis(MP.Meta.HighGroup), Gr, 0)
                'Plot extra data lines
                PlotFormFactory.BuildExtraLines(MP.NumExtraLines, MP.ExtraLines, MP.ExtraLineAddEnds, MP.GridLine1(0), MP.GridLine2(0), MP.GridLine1(1), MP.GridLine2(1))

                ' With one factor the legend lists Grp1 groups, and otherwise it lists Grp2
                ' groups. NumClusters is the smaller of that count and DefaultStartIndex.
                If MP.NumFactors = 1 Then
                    NumClusters = SpecialFunctions.MinValue(MP.MPD.NumGrp1s, GlobalSettings.DefaultStartIndex)
                    For i = 1 To NumClusters
                        MP.Legend.GroupLabels(i).ShowGroup = True
                    Next i
                    LegendLayout.UpdateGroupLegendVisibility(MP.MPD.NumGrp1s, False, MP.Legend)
                Else
                    NumClusters = SpecialFunctions.MinValue(MP.MPD.NumGrp2s, GlobalSettings.DefaultStartIndex)
                    For i = 1 To NumClusters
                        MP.Legend.GroupLabels(i).ShowGroup = True
                    Next i
                    LegendLayout.UpdateGroupLegendVisibility(MP.MPD.NumGrp2s, False, MP.Legend)

                End If
                LegendLayout.LayoutLegendTitles(1, MP.Legend, Gr)
                ' The legend entries are drawn in two passes. Between them, ReDim without Preserve
                ' clears the entry array and sizes it to NumEntries plus 10 spare slots.
                DrawLegendEntries(1, MP, Gr)

                'PLOT DATA
                ReDim MP.Legend.Entry(MP.Legend.NumEntries + 10)
                DrawLegendEntries(2, MP, Gr)

                ' The legend is fitted to the data width and height computed so far, and
                ' LayoutAxes then sets the axis locations that the fills below use.
                LegendLayout.FitLegendLayout(MP.PD.DataWidth, MP.PD.DataHeight, MP.Legend)

                If Worker.CancellationPending Then
                    Return
                End If

                'Plot box around plot
                LayoutAxes(MP, Gr)

                'Plot 2-D background Fill
                If MP.PD.ShowBackgroundFill Then
                    ' The background fill and frame span from 0 to RightEdge and from 0 to Bottom,
                    ' which is the whole plot area.
                    AxisHelper.FillRectangle(MP.PD.BackgroundTransparency, MP.PD.BackgroundFill, 0, MP.Meta.RightEdge, 0, MP.Meta.Bottom, Gr)
                End If

                'Plot 2-D background Frame
                If MP.PD.ShowBackgroundFrame Then
                    AxisHelper.DrawBoxOutline(MP.PD.BackgroundFrame, 0, MP.Meta.RightEdge, 0, MP.Meta.Bottom, Gr)
                End If

                'Fill interior if required
                WhereX(0) = MP.Meta.AxisLoc(ITN1) - MP.Meta.iExtend(ITN1)
                WhereX(1) = MP.Meta.AxisLoc(ITN2) + MP.Meta.iExtend(ITN2)
                WhereY(1) = MP.Meta.AxisLoc(ITG1) - MP.Meta.iExtend(ITG1)
                WhereY(0) = MP.Meta.AxisLoc(ITG2) + MP.Meta.iExtend(ITG2)
                If MP.PD.ShowInteriorFill Then
                    AxisHelper.FillRectangle(MP.PD.InteriorTransparency, MP.PD.InteriorFill, WhereX(0), WhereX(1), WhereY(1), WhereY(0), Gr)
                End If

                'Calc meta information (needed to plot object correctly on export)
                'Intercept and slope for linear/log transformation
                ChartRenderer2.ComputeSlopeIntercept(MP.Meta.Min(m), MP.Meta.Max(m), SpecialFunctions.GetDouble(MP.Meta.AxisLoc(MP.Meta.LowGroup), 0), SpecialFunctions.GetDouble(MP.Meta.AxisLoc(MP.Meta.HighGroup), 0), MP.Meta.Intercept(m), MP.Meta.Slope(m))
                ChartRenderer2.ComputeSlopeIntercept(MP.Meta.Min(j), MP.Meta.Max(j), SpecialFunctions.GetDouble(MP.Meta.AxisLoc(MP.Meta.LoNum), 0), SpecialFunctions.GetDouble(MP.Meta.AxisLoc(MP.Meta.HiNum), 0), MP.Meta.Intercept(j), MP.Meta.Slope(j))
                'Intercepts for graph axes
                MP.Axis(MP.Meta.LowGroup).Intercept = MP.Meta.Intercept(j)
                MP.Axis(MP.Meta.LowGroup).Slope = MP.Meta.Slope(j)
                MP.Axis(MP.Meta.HighGroup).Intercept = MP.Meta.Intercept(j)
                MP.Axis(MP.Meta.HighGroup).Slope = MP.Meta.Slope(j)
                MP.Axis(MP.Meta.LoNum).Intercept = MP.Meta.Intercept(m)
                MP.Axis(MP.Meta.LoNum).Slope = MP.Meta.Slope(m)
                MP.Axis(MP.Meta.HiNum).Intercept = MP.Meta.Intercept(m)
                MP.Axis(MP.Meta.HiNum).Slope = MP.Meta.Slope(m)

                If Worker.CancellationPending Then
                    Return
                End If

                'Axis labels
                AxisHelper.DrawAxisLine(-1, MP.Axis(MP.Meta.LoVert), MP.Meta, Gr)
                AxisHelper.DrawAxisLine(-1, MP.Axis(MP.Meta.HiVert), MP.Meta, Gr)
                AxisHelper.DrawAxisLine(-1, MP.Axis(MP.Meta.HiHort), MP.Meta, Gr)
                AxisHelper.DrawAxisLine(-1, MP.Axis(MP.Meta.LoHort), MP.Meta, Gr)
                'Plot the titles and labels
                ComputeObjectOrder(MP)

                'Keep the defaults for BarDrawAcross and BarDirection
                MP.BarS.XMin = MP.Axis(MP.Meta.LowGroup).Ref.Minimum
                MP.BarS.XMax = MP.Axis(MP.Meta.LowGroup).Ref.Maximum
                ' ndx turns each entry of MP.Order into an element code. The loop below draws one
                ' element per entry, from 0 to NumOrder.
                PlotFormFactory.FillIndexTable(0, IndexCount, ndx)

                'Do the drawing in the correct order
                For i = 0 To MP.NumOrder
                    ' Cancellation is checked before each element, so a cancel can leave a partly
                    ' drawn plot.
                    If Worker.CancellationPending Then
                        Return
                    End If
                    IC = ndx(MP.Order(i))
                    Select Case IC
                        Case 0
                            '---     Plot labels
                            ' only plot the titles
                            PlotRenderer3.DrawTextLineOffset(MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.iPlot(ITN1), MP.Meta.iPlot(ITN2), MP.Meta.Title1(ITG1), ITG1, MP.Labs.Title1(ITG1), Gr)
                            PlotRenderer3.DrawTextLineOffset(MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.iPlot(ITN1), MP.Meta.iPlot(ITN2), MP.Meta.Title2(ITG1), ITG1, MP.Labs.Title2(ITG1), Gr)
                            PlotRenderer3.DrawTextLineOffset(MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.iPlot(ITN1), MP.Meta.iPlot(ITN2), MP.Meta.Title1(ITG2), ITG2, MP.Labs.Title1(ITG2), Gr)
                            PlotRenderer3.DrawTextLineOffset(MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.iPlot(ITN1), MP.Meta.iPlot(ITN2), MP.Meta.Title2(ITG2), ITG2, MP.Labs.Title2(ITG2), Gr)
                            PlotRenderer3.DrawTextLine(MP.Meta.Title1(ITN1), MP.Meta.AxisLoc(ITG1), MP.Meta.AxisLoc(ITG2), ITN1, MP.Labs.Title1(ITN1), Gr)
                            PlotRenderer3.DrawTextLine(MP.Meta.Title2(ITN1), MP.Meta.AxisLoc(ITG1), MP.Meta.AxisLoc(ITG2), ITN1, MP.Labs.Title2(ITN1), Gr)
                            PlotRenderer3.DrawTextLine(MP.Meta.Title1(ITN2), MP.Meta.AxisLoc(ITG1), MP.Meta.AxisLoc(ITG2), ITN2, MP.Labs.Title1(ITN2), Gr)
                            PlotRenderer3.DrawTextLine(MP.Meta.Title2(ITN2), MP.Meta.AxisLoc(ITG1), MP.Meta.AxisLoc(ITG2), ITN2, MP.Labs.Title2(ITN2), Gr)
                        Case 1
                            '--- axis labels
                            PlotRenderer3.DrawTextLineOffset(MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.AxisLabelLoc(ITG1), MP.Meta.HiHort, MP.Axis(MP.Meta.HiHort).Label, Gr)
                            PlotRenderer3.DrawTextLineOffset(MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.AxisLoc(ITN1), MP.Meta.AxisLoc(ITN2), MP.Meta.AxisLabelLoc(ITG2), MP.Meta.LoHort, MP.Axis(MP.Meta.LoHort).Label, Gr)
                            PlotRenderer3.DrawTextLine(MP.Meta.AxisLabelLoc(ITN1), MP.Meta.AxisLoc(ITG1), MP.Meta.AxisLoc(ITG2), MP.Meta.LoVert, MP.Axis(MP.Meta.LoVert).Label, Gr)
                            PlotRenderer3.DrawTextLine(MP.Meta.AxisLabelLoc(ITN2), MP.Meta.AxisLoc(ITG1), MP.Meta.AxisLoc(ITG2), MP.Meta.HiVert, MP.Axis(MP.Meta.HiVert).Label, Gr)
                        Case 2
                            '--- axis tick labels
                            If MP.Axis(MP.Meta.HiHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(MP.Axis(MP.Meta.HiHort), Gr, False)
                            If MP.Axis(MP.Meta.LoHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(MP.Axis(MP.Meta.LoHort), Gr, False)
                        Case 3
                            '--- Plot axis tick labels
                            If MP.Axis(MP.Meta.LoVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(MP.Axis(MP.Meta.LoVert), Gr, False)
                            If MP.Axis(MP.Meta.HiVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(MP.Axis(MP.Meta.HiVert), Gr, False)
                        Case 4
                            'Plot data points
                            DrawTwoWayMosaic(IC, MP, Gr)
                        Case 5
                            'Plot label lines/drops
                            DrawTwoWayMosaic(IC, MP, Gr)
                        Case 6
                            '---Extend Lines
                            DrawTwoWayMosaic(IC, MP, Gr)
                        Case 7
                            'Plot legend
                            If MP.Legend.ShowLegend Then DrawLegend(MP, Gr)
                    End Select
                Next i


            End Using
        End Using

    End Sub

End Module
End Namespace
