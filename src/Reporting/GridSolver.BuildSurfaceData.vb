' Evaluates a fitted polynomial model on a regular X–Y grid and passes the points to a contour
' renderer, prepares that model, and draws a probability plot of sorted values. PrepareSurface
' runs the fitting steps in a fixed order and stops early if Generate leaves an error message.
' ComputeResiduals records, for each term, how far one matrix cell moves under SweepPivot.
' BuildSurfaceData computes Z at each grid cell centre from weights and term codes held in class
' fields. UpdateNotesProgress writes progress lines to the notes box and, when enabled, sorts the
' values and drops missing ones before plotting.
Namespace Reporting
Partial Friend NotInheritable Class GridSolver

    Private Sub BuildSurfaceData()

        ScatterPlotArray1(2).NumItems = 400

        ' Int78 selects the X variable, Int79 the Y variable and Int85 the response shown as Z.
        ' The same indices pick ranges, decimals and variable info below.
        String23 = Scratch(Int78)
        String22 = Scratch(Int79)
        String21 = Scratch(Int85)

        ScatterPlotArray1(2).Sun.NumXBins = Int89
        ScatterPlotArray1(2).Sun.NumYBins = Int88
        ScatterPlotArray1(2).Sun.NumZBins = Int87

        ScatterPlotArray1(2).Sun.Active = _panelObjects(125).V(0)

        ' Decimal settings come from the panel object at index variable*4+10. For example, Int79 =
        ' 2 reads object 18.
        ScatPlotIn2.vdecimals = _panelObjects(Int79 * 4 + 10).V(0)
        ScatPlotIn2.hdecimals = _panelObjects(Int78 * 4 + 10).V(0)

        ScatterPlotArray1(2).PD.XMin = DoubleArray14(Int78)
        ScatterPlotArray1(2).PD.XMax = DoubleArray15(Int78)
        ScatterPlotArray1(2).PD.YMin = DoubleArray14(Int79)
        ScatterPlotArray1(2).PD.YMax = DoubleArray15(Int79)

        ' The ranges start from each variable's stored min and max, with the axis flags cleared.
        ' ParseOptionalBounds may then apply bounds from StringArray4 and StringArray5 and set the
        ' matching flag.
        CurveFitting.ComputeAxisTicks(ScatterPlotArray1(2).PD.XMin, ScatterPlotArray1(2).PD.XMax, ScatterPlotArray1(2).PD.XMin, ScatterPlotArray1(2).PD.XMax, 0)
        CurveFitting.ComputeAxisTicks(ScatterPlotArray1(2).PD.YMin, ScatterPlotArray1(2).PD.YMax, ScatterPlotArray1(2).PD.YMin, ScatterPlotArray1(2).PD.YMax, 0)
        ScatterPlotArray1(2).PD.XAxisSet = 0
        ScatterPlotArray1(2).PD.YAxisSet = 0
        ScatterPlotArray1(2).PD.ZAxisSet = 0

        CurveFitting.ParseOptionalBounds(StringArray4(Int79), StringArray5(Int79), ScatterPlotArray1(2).PD.YMin, ScatterPlotArray1(2).PD.YMax, ScatterPlotArray1(2).PD.YAxisSet)
        CurveFitting.ParseOptionalBounds(StringArray4(Int78), StringArray5(Int78), ScatterPlotArray1(2).PD.XMin, ScatterPlotArray1(2).PD.XMax, ScatterPlotArray1(2).PD.XAxisSet)

        ' This runs after the optional bounds, so parsed limits pass through it before the cell
        ' widths below use them.
        CurveFitting.EnsureOrderedRange(ScatterPlotArray1(2).PD.YMin, ScatterPlotArray1(2).PD.YMax)
        CurveFitting.EnsureOrderedRange(ScatterPlotArray1(2).PD.XMin, ScatterPlotArray1(2).PD.XMax)

        ' Each axis is split into equal cells and points sit at the cell centres. With YMin 0,
        ' YMax 10 and Int88 = 20, the width is 0.5 and row 0 lies at y = 0.25.
        Double73 = (ScatterPlotArray1(2).PD.YMax - ScatterPlotArray1(2).PD.YMin) / Int88
        Double72 = (ScatterPlotArray1(2).PD.XMax - ScatterPlotArray1(2).PD.XMin) / Int89

        ' There is one point per cell. Int75 is incremented before it is used as an index, so the
        ' arrays fill from index 1.
        Int77 = Int88 * Int89
        ScatterPlotArray1(2).PD.PointCount = Int77
        Int75 = 0

        Call ChartHelpers.PollForCancel()
        ReDim DoubleArray27(Int77)
        ReDim DoubleArray28(Int77)
        ReDim DoubleArray29(Int77)
        For Int74 = 0 To Int88 - 1
            Double71 = Double73 * (Int74 + 0.5) + ScatterPlotArray1(2).PD.YMin
            Call ChartHelpers.PollForCancel()
            For Int73 = 0 To Int89 - 1
                Int75 = Int75 + 1
                Double70 = Double72 * (Int73 + 0.5) + ScatterPlotArray1(2).PD.XMin
                PlotArray1 = PlotArray2
                PlotArray1.X = Double70
                PlotArray1.Y = Double71

                ' The X and Y variables take the grid values. Every other variable takes
                ' DoubleArray4, or DoubleArray3 when DoubleArray4 holds the -1.7E+308 missing
                ' marker.
                ReDim DoubleArray1(Capacity)
                For Int103 = 1 To Capacity
                    If Int103 = Int78 Then
                        DoubleArray1(Int103) = Double70
                    ElseIf Int103 = Int79 Then
                        DoubleArray1(Int103) = Double71
                    Else
                        If DoubleArray4(Int103) = -1.7E+308 Then
                            DoubleArray1(Int103) = DoubleArray3(Int103)
                        Else
                            DoubleArray1(Int103) = DoubleArray4(Int103)
                        End If
                    End If
                Next Int103


                ' Z starts from the intercept in _weights(0), and each model term is added to it.
                Double69 = _weights(0)

                For Int102 = 1 To Dimension
                    ' A four-character code reads as variable, power, second variable, power. For
                    ' example, "1231" adds weight * x1^2 * x3, and a second variable of 0 skips
                    ' the second factor.
                    If Len(Codes(Int102)) = 4 Then
                        Int71 = Val(Mid$(Codes(Int102), 1, 1))
                        Int70 = Val(Mid$(Codes(Int102), 2, 1))
                        Int69 = Val(Mid$(Codes(Int102), 3, 1))
                        Int68 = Val(Mid$(Codes(Int102), 4, 1))
                        Double68 = _weights(Int102)
                        For Int67 = 1 To Int70
                            Double68 = Double68 * DoubleArray1(Int71)
                        Next Int67
                        If Int69 > 0 Then
                            For Int67 = 1 To Int68
                                Double68 = Double68 * DoubleArray1(Int69)
                            Next Int67
                        End If
                        Double69 = Double69 + Double68
                    Else
                        'Assume linear term
                        Double69 = Double69 + _weights(Int102) * DoubleArray21(Int102)
                    End If
                Next Int102

                PlotArray1.Z = Double69
                ' ZMin and ZMax are only widened here, so they also keep any range they held
                ' before this loop.
                If Double69 < ScatterPlotArray1(2).PD.ZMin Then ScatterPlotArray1(2).PD.ZMin = Double69
                If Double69 > ScatterPlotArray1(2).PD.ZMax Then ScatterPlotArray1(2).PD.ZMax = Double69
                DoubleArray27(Int75) = PlotArray1.X
                DoubleArray28(Int75) = PlotArray1.Y
                DoubleArray29(Int75) = PlotArray1.Z
            Next Int73
        Next Int74

        With LabelSubstitutes1
            .LabelT = StringTable.ReadString(1365919)
            .LabelX = String23
            .XVar = String23
            .LabelY = String22
            .YVar = String22
            .LabelZ = String21
            .ZVar = String21
            .LoadVariableInfo(_variables(Int78).VarNo, _variables(Int79).VarNo, _variables(Int85).VarNo)
        End With
        ' After both loops, Int75 holds the number of points written, which is the count passed to
        ' the renderer.
        ContourRenderer.CreateContourPlot(ContourSubType1, Int75, DoubleArray27, DoubleArray28, DoubleArray29, LabelSubstitutes1, Int108, StringArray9, Int112, Int111, _panelObjects, _panel)


    End Sub

    Private Sub UpdateNotesProgress()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(21))

        ' The probability plot is built only when IntArray14(1) is nonzero; the notes line above
        ' is written either way.
        If IntArray14(1) <> 0 Then


            Int113 = 84
            Int114 = 85
            Reserved()

            ReDim IntArray2(Int66)
            ' IntArray2 receives the sorted order of DoubleArray9, so the kept values below come
            ' out sorted.
            Call ArraySorter.ArgSortDoubles(Int66, DoubleArray9, IntArray2)
            ReDim DoubleArray22(Int66 - Int65)
            Int64 = 0

            For Int75 = 1 To Int66
                ' Every 1000th item polls for cancel and writes a progress line.
                If Int75 Mod 1000 = 0 Then
                    Call ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1365958) & Int75)
                End If
                ' Values equal to -1.7E+308 mark missing entries and are skipped. Int64 counts the
                ' kept values, stored from index 1.
                If DoubleArray9(IntArray2(Int75)) <> -1.7E+308 Then
                    Int64 = Int64 + 1
                    DoubleArray22(Int64) = DoubleArray9(IntArray2(Int75))
                End If
            Next Int75

            ' The plot needs at least two kept values.
            If Int64 > 1 Then
                Call PlotRenderer2.ShowProbPlot(_panelObjects(Int113), _panelObjects(Int114), Int104, Int109, StringArray10, Int64, DoubleArray22, Scratch(Int85), _panel, 1, 0, Int106)

            End If

        End If
        Call ChartHelpers.PollForCancel()

    End Sub

    Private Sub PrepareSurface()

        'Fit 2 factor model for contour plot.
        'Chapter 8 in Montgomery and Response Surface Methodology by Khuri and Cornell

        Call Generate()

        If Len(_errorMessage) > 0 Then Exit Sub

        ' Int61 counts the model terms plus the intercept.
        Dimension = Int63
        Int62 = Capacity - 1

        Int61 = 1 + Dimension

        Call RunEstimation()
        ' Double67 carries Double74 only when Int97 is 1, and is -1 otherwise.
        If Int97 = 1 Then
            Double67 = Double74
        Else
            Double67 = -1
        End If
        Call SearchCodes()
        ' This is 1 minus the ratio of a matrix cell to Double66. For example, 20/100 gives 0.8.
        Double65 = 1 - DoubleMatrix3(Int60, ColumnAnchor) / Double66
        ' These steps share state only through class fields, so they run in this order after
        ' SearchCodes.
        Call ComputeSums()
        Call ComputeResiduals()
        Call Solve()
    End Sub

    Private Sub ComputeResiduals()

        For IndexCursor = 1 To Dimension
            ' Terms whose IntArray8 entry is -1 or less are skipped, and their DoubleArray10 entry
            ' is left unchanged.
            If IntArray8(IndexCursor) > -1 Then
                Call SweepPivot()
                ' The change is measured against BackupMatrix. Changes below
                ' GlobalSettings.ChartScale are stored as exactly 0.
                DoubleArray10(IndexCursor) = System.Math.Abs(DoubleMatrix3(Int60, ColumnAnchor) - BackupMatrix(Int60, ColumnAnchor))
                If DoubleArray10(IndexCursor) < GlobalSettings.ChartScale Then DoubleArray10(IndexCursor) = 0

                ' A second SweepPivot call follows each measurement before the loop moves to the
                ' next term.
                Call SweepPivot()
            End If
        Next IndexCursor

    End Sub
End Class
End Namespace
