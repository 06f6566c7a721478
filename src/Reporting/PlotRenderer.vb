' Allocates scatter plot structures and renders a heat-map style scatter plot with a stepped
' colour legend. RenderPlotWithLegend copies group counts into the plot, configures axes, builds
' one symbol per group from heat-map pens and brushes, and maps each data point from data units to
' plot coordinates to draw a rectangle. It tracks the smallest plotted y coordinate so the colour
' bar and its tick labels sit relative to the points. CreatePenAndBrushes must run before the
' symbol loop, which reads Brush(i) and Pen(i).
Namespace Reporting
Module PlotRenderer
    Public Sub InitializeSymbols(ByRef ScatPlotIn As Reporting2.ScatPlotInType)
        ' Bound 15 gives 16 symbol slots, indices 0 to 15.
        ReDim ScatPlotIn.Symbol(15)
    End Sub

    Public Sub InitializeGroupVars(ByRef ScatterPlotIn As LegendStructures.ScatterPlotType)
        ReDim ScatterPlotIn.PD.GroupVars(2)
    End Sub

    Public Sub CreateScatterPlotGroups(ByRef PlotGroupN As Integer, ByRef ScatterPlotPtr() As LegendStructures.ScatterPlotType)
        '
        'allocates
        '
        Dim iGroup As Integer

        ' Creates PlotGroupN+1 plots, each with its group-variable array allocated so later code
        ' can index PD.GroupVars directly.
        ReDim ScatterPlotPtr(PlotGroupN)
        For iGroup = 0 To PlotGroupN
            InitializeGroupVars(ScatterPlotPtr(iGroup))
        Next iGroup

    End Sub

    Public Function RenderPlotWithLegend(ByRef HeatMapPlot As Charting.HeatMapPlotType, ByRef ScatPlotMake As Reporting2.ScatPlotMakeType, ByRef ScatPlotIn As Reporting2.ScatPlotInType, ByRef IplotT As LegendStructures.ScatterPlotType, ByRef Values() As Charting.DataPoint) As String
        Dim TempS As String
        Dim PlotHandle As Integer = 0
        Dim Lf As String
        Dim Sym() As LegendStructures.SymType

        RenderPlotWithLegend = ""

        ' The same group count drives the group variables, the data groups and the legend.
        IplotT.PD.NumGroupVars = ScatPlotMake.NumGroups
        IplotT.PD.NumGroups = ScatPlotMake.NumGroups
        IplotT.Legend.NumGroups = ScatPlotMake.NumGroups

        AxisScaling.ClearStringsBySelector(IplotT.Axis(3).PositionLabel, IplotT.Axis(2).Label.Text, IplotT.Axis(3).Label.Text)
        AxisScaling.ClearStringsBySelector(IplotT.Axis(0).PositionLabel, IplotT.Axis(1).Label.Text, IplotT.Axis(0).Label.Text)
        AxisScaling.SetAxisSideFlags(IplotT.Axis(3).Line.Active, IplotT.Axis(3).Ref.Active, IplotT.Meta.ShowAxis(3), IplotT.Meta.ShowAxis(2))
        AxisScaling.SetAxisSideFlags(IplotT.Axis(0).Line.Active, IplotT.Axis(0).Ref.Active, IplotT.Meta.ShowAxis(0), IplotT.Meta.ShowAxis(1))

        'for each group assign a symbol, color
        ReDim Sym(IplotT.PD.NumGroups)

        'number of chars of legend
        IplotT.Meta.LegendLength = Len(IplotT.Legend.Label.Text)
        ' Caps the legend label at 6 characters before sizing it.
        If Not (IplotT.Meta.LegendLength <= 6) Then
            IplotT.Meta.LegendLength = 6
        End If

        ' With a 4-character label and font size 10 this gives (4+2)*10*39 = 2340 plot units.
        IplotT.Meta.LegendLength = (IplotT.Meta.LegendLength + 2) * IplotT.Legend.Label.Font.Size * 39

        ' override horizontal label type...
        IplotT.Axis(0).Ref.Type = 0

        Dim Axis As Integer
        Dim AxisSep As Integer
        Dim StepIndex As Integer
        Dim ValueL As Integer
        Dim LegendFontSize As Integer
        Dim LabelPos As Integer
        Dim LabelText As String = Nothing
        Dim LMinPlot As Integer
        Dim Member As Integer
        Dim gf As LegendStructures.FontType
        Dim SubType As LegendStructures.SPSubsType
        Dim dx As Double
        Dim dy As Double
        Dim NumLabels As Integer = 0

        AxisScaling.ResetPlotSymbols(PlotHandle, IplotT, Sym, gf, NumLabels, LabelText)

        NumberParser2.CreatePenAndBrushes(HeatMapPlot.NumSteps, HeatMapPlot.Colors, HeatMapPlot.Brush, HeatMapPlot.Pen)

        Dim ResultS As String
        Dim h As Integer
        Dim TempL As Integer
        Dim LPx1 As Integer
        Dim LPx2 As Integer
        Dim LPy1 As Integer
        Dim LPy2 As Integer
        Dim LegendY1 As Integer
        Dim TickInc As Double
        Dim NumStepsS As Integer
        Dim LegendY2 As Integer
        Dim Tick0 As Double
        Dim i As Integer

        ' Symbols are filled for groups 1 to NumGroups, so the heat-map Brush and Pen arrays need
        ' at least that many entries; Sym(0) stays at its defaults.
        For i = 1 To IplotT.PD.NumGroups
            'both face and edge
            With Sym(i)
                .Type = 1
                .Radius = 100
                .Brsh = HeatMapPlot.Brush(i)
                .PN = HeatMapPlot.Pen(i)
            End With
        Next i

        AxisScaling.SetScatterSubAxisFormats(IplotT, SubType)

        AxisScaling.ResetPlotCounters(PlotHandle, IplotT)

        IplotT.PD.XMin = IplotT.Axis(3).Ref.Minimum
        IplotT.PD.XMax = IplotT.Axis(3).Ref.Maximum
        IplotT.PD.YMin = IplotT.Axis(0).Ref.Minimum
        IplotT.PD.YMax = IplotT.Axis(0).Ref.Maximum

        dx = IplotT.PD.XMax - IplotT.PD.XMin
        ' A span smaller than ChartScale is replaced by 1 so the scale factors below never divide
        ' by zero.
        If Math.Abs(dx) < GlobalSettings.ChartScale Then
            dx = 1
        End If

        dy = IplotT.PD.YMax - IplotT.PD.YMin
        If Math.Abs(dy) < GlobalSettings.ChartScale Then
            dy = 1
        End If

        ' Converts data units to plot units: XMin 0, XMax 50, AxisLoc(0) 1000, AxisLoc(1) 6000
        ' give Xfactor 100, so x = 20 lands at 3000.
        IplotT.Xfactor = (1 / dx) * (IplotT.Meta.AxisLoc(1) - IplotT.Meta.AxisLoc(0))
        ' The y origin is AxisLoc(3), with AxisLoc(2) as the far end, matching the LPy1 formula
        ' below.
        IplotT.Yfactor = (1 / dy) * (IplotT.Meta.AxisLoc(2) - IplotT.Meta.AxisLoc(3))

        ' ResultDecimals is shared global state and is reset to 0 before drawing.
        GlobalSettings.ResultDecimals = 0
        ChartHelpers.PollForCancel()

        h = 100

        'find the min y of the plotted points
        LMinPlot = IplotT.Meta.AxisLoc(3)

        ' Points are read from index 1 to NumRows, so Values must have at least NumRows+1 slots.
        For Member = 1 To ScatPlotMake.NumRows

            LPx1 = CInt((Values(Member).X1 - IplotT.PD.XMin) * IplotT.Xfactor + IplotT.Meta.AxisLoc(0))

            LPy1 = CInt((Values(Member).Y1 - IplotT.PD.YMin) * IplotT.Yfactor + IplotT.Meta.AxisLoc(3))

            If LPy1 < LMinPlot Then
                LMinPlot = LPy1
            End If

            ' For type 0 the second corner is offset in data units (XPop and YPop subtracted
            ' before scaling) and a symbol is drawn too; other types offset the corner directly in
            ' plot units.
            If HeatMapPlot.Type = 0 Then
                LPx2 = CInt((Values(Member).X1 - HeatMapPlot.XPop - IplotT.PD.XMin) * IplotT.Xfactor + IplotT.Meta.AxisLoc(0))
                LPy2 = CInt((Values(Member).Y1 - HeatMapPlot.YPop - IplotT.PD.YMin) * IplotT.Yfactor + IplotT.Meta.AxisLoc(3))
            Else
                LPx2 = CInt(LPx1 - HeatMapPlot.XPop)
                LPy2 = CInt(LPy1 - HeatMapPlot.YPop)
            End If

            If LPy2 < LMinPlot Then
                LMinPlot = LPy2
            End If

            If HeatMapPlot.Type = 0 Then
                ' Each point's Gr picks its symbol and colours, so Gr must lie within 0 to
                ' NumGroups.
                ChartRenderer2.DrawSymbol(PlotHandle, LPx1, LPy1, Sym(Values(Member).Gr), h)
            End If
            AxisScaling.ClearRectValues(PlotHandle, LPx1, LPy1, LPx2, LPy2, Sym(Values(Member).Gr).PN.Pen, Sym(Values(Member).Gr).Brsh.Brush)

        Next Member

        AxisScaling.ResetScatterPlotIndex(PlotHandle, IplotT)

        Dim L As Integer

        If (IplotT.Meta.ShowLegend <> 0) Then

            ' Types 0 to 3 all indent the legend by 200; any other type leaves ValueL at 0.
            Select Case HeatMapPlot.Type
                Case 0
                    ValueL = 200
                Case 1
                    ValueL = 200
                Case 2
                    ValueL = 200
                Case 3
                    ValueL = 200
            End Select

            'legend square scale bar
            TempL = 500

            LPx1 = IplotT.Meta.LegendLeft + ValueL
            LPx2 = LPx1 + TempL

            ' The bar runs from midway between AxisLoc(3) and LMinPlot up to LMinPlot.
            LegendY1 = CInt((IplotT.Meta.AxisLoc(3) + LMinPlot) / 2)
            LegendY2 = LMinPlot

            If HeatMapPlot.NumSteps > 1 Then
                ' With LegendY1 3000, LegendY2 1000 and 5 steps, AxisSep is 500.
                AxisSep = CInt(Math.Abs(LegendY2 - LegendY1) / (HeatMapPlot.NumSteps - 1))
            Else
                AxisSep = 0
            End If

            ' Starting one step below LegendY1, the rectangles with those numbers span 3500–3000,
            ' 3000–2500, …, 1500–1000, so the last top edge lands on LegendY2.
            NumStepsS = LegendY1 + AxisSep
            'draw the lpx1 to lpx2
            For Axis = 1 To HeatMapPlot.NumSteps
                LPy1 = NumStepsS
                LPy2 = NumStepsS - AxisSep
                NumStepsS = LPy2
                AxisScaling.ClearRectValues(PlotHandle, LPx1, LPy1, LPx2, LPy2, HeatMapPlot.Pen(Axis).Pen, HeatMapPlot.Brush(Axis).Brush)
            Next Axis

            L = HeatMapPlot.LegendRef.DecimalsIn

            If L = 0 Then
                ' With no decimals the format is ten "#" then "0"; with DecimalsIn 2 it ends
                ' ".00".
                Lf = New String("#"c, 10) + "0"
            Else
                Lf = New String("#"c, 10) + "." + New String("0"c, HeatMapPlot.LegendRef.DecimalsIn)
            End If

            'move it to the right
            LPx1 = CInt(IplotT.Meta.LegendLeft + ValueL + (TempL * 1.2))

            'differences between the tick intervals
            AxisSep = CInt((Math.Abs(LegendY2 - LegendY1) - 150) / (HeatMapPlot.NumLegendTicks - 1))

            ' Tick labels are spaced over the bar height less 150, divided into NumLegendTicks-1
            ' gaps.
            TickInc = Math.Abs(HeatMapPlot.LMax - HeatMapPlot.LMin) / (HeatMapPlot.NumLegendTicks - 1)
            ' The first label sits 150 above LegendY1, and each later one moves up by one gap.
            LPy1 = LegendY1 - 150
            Tick0 = HeatMapPlot.X0
            HeatMapPlot.LegendRef.Label.Font.FontName = GlobalSettings.DefaultFontType.FontName
            AxisScaling.ApplyFontSize(HeatMapPlot.LegendRef.Label.Font, HeatMapPlot.LegendFont)
            AxisScaling.ApplyFontSize(IplotT.Legend.Label.Font, LegendFontSize)

            For Axis = 1 To HeatMapPlot.NumLegendTicks
                If Axis = 1 Then
                    ' The end ticks read X0 and X100 directly; only middle ticks index into X.
                    TempS = ListSamples.FormatNumberValue(HeatMapPlot.X0, Lf)
                ElseIf Axis = HeatMapPlot.NumLegendTicks Then
                    TempS = ListSamples.FormatNumberValue(HeatMapPlot.X100, Lf)
                Else
                    ' For example, with 5 ticks and 10 steps, tick 3 reads X(5). CInt rounds
                    ' halves to even, and X must reach index NumSteps.
                    StepIndex = CInt((Axis - 1) / (HeatMapPlot.NumLegendTicks - 1) * HeatMapPlot.NumSteps)
                    TempS = ListSamples.FormatNumberValue(HeatMapPlot.X(StepIndex), Lf)
                End If
                PlotFormFactory.DrawTextAt(PlotHandle, TempS, LPx1, LPy1, HeatMapPlot.LegendRef.Label.Color, HeatMapPlot.LegendFont, 0, 0)
                LPy1 = LPy1 - AxisSep

                Tick0 = Tick0 + TickInc

            Next Axis
            ' After the loop LPy1 is one gap past the last label; adding the gap back and
            ' subtracting 150 places the legend title 150 above that label.
            LPy1 = LPy1 + AxisSep - 150

            PlotFormFactory.DrawTextAt(PlotHandle, IplotT.Legend.Label.Text, LPx1, LPy1, IplotT.Legend.Label.Color, LegendFontSize, 0, 2)

        End If

        'update the legend position
        AxisScaling.ClearLabelParams(2, PlotHandle, LabelPos, IplotT.Meta.RightEdge, IplotT.Meta.Bottom, LabelText)

        Dim Uf2 As String = "#,##0.00"
        Dim Lf2 As String = "#,##0.00"

        ' The combined format string is both applied to the text label and returned to the caller.
        ResultS = PathHelper.CombinePath(Uf2, Lf2)

        AxisScaling.ResetTextLabel(LabelPos, ResultS, ScatPlotIn.PictureSizeFlag)

        AxisScaling.ResetIndex(LabelPos)
        RenderPlotWithLegend = ResultS

    End Function
End Module
End Namespace
