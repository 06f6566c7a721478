' Renders a grouped scatter plot into a metafile. Valid input rows are copied into per-group point
' lists and weighted sums. Derived series are then built from them: sorted connecting lines,
' residual segments, regression and confidence curves, loess and smoothing curves. Their y values
' widen the data range before the axes are scaled and the layout is computed. A paint-order loop
' then draws each enabled element on the metafile's Graphics. Per-group series live in
' SUB_Group.Runs, indexed by the ID given to each element, with run 0 holding the raw points and
' SUB_Expanded holding frequency-repeated points for the smoothers; templated labels filled before
' drawing are restored at the end.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Reporting
Partial Module CurveModels

  ''' <summary>
  ''' SPT is both read and written: axes, group counts, element IDs, ranges and legend state are all
  ''' left updated on it after the call. BackgroundW is only polled for CancellationPending between
  ''' stages; the method never reports progress through it.
  ''' </summary>
  Public Sub RenderScatterPlot(ByRef SPIT As LegendStructures.ScatterPlotInType, ByRef SPT As LegendStructures.ScatterPlotType, ByRef BackgroundW As System.ComponentModel.BackgroundWorker)

    ' Counts accepted rows; it becomes the length of Scatter and SPT.PD.PointCount.
    Dim TX As Integer
    Dim Scatter() As LegendStructures.PlotArrayType
    Dim I As Integer
    Dim iGroup As Integer
    Dim iGroup2 As Integer
    Dim I2 As Integer
    Dim I3 As Integer
    Dim iRow As Integer
    Dim J As Integer
    Dim JJ As Integer
    Dim NumGroupsY1 As Integer
    ' True when any element needs fitted statistics; stored per group as ShowGridLines before
    ' UpdateStatistics runs.
    Dim Needed_Calc As Boolean
    ' True when loess or smoothing-spline output is wanted, which triggers building the
    ' frequency-expanded copy of each group's points.
    Dim SplineOn As Boolean
    ' Run 0 holds each group's raw points; later runs hold derived series, indexed by the element
    ' IDs assigned below.
    Dim SUB_Group As LegendStructures.CurveHolder
    ' Single run whose entries repeat each point as many times as its frequency, used as input to
    ' the loess and spline fits.
    Dim SUB_Expanded As LegendStructures.CurveHolder
    ' Per-group scaled x extremes, passed to the loess routine as its interval bounds.
    Dim GroupXMax() As Double, GroupXMin() As Double
    Dim Xscale As Integer, YScale As Integer
    Dim Xmax As Double, XMin As Double, YMax As Double, YMin As Double
    Dim X As Double, Y As Double
    Dim XValid As Boolean, YValid As Boolean
    ' AvgX is not an average: it holds frequency times weight, the effective weight of one row in
    ' every group sum.
    Dim AvgX As Double, Frequency As Double, WCount As Double
    ' Radius is set to -1.7E+308 when there is no radius variable; later code compares against
    ' that exact value to mean "no radius".
    Dim Radius As Double
    Dim DataLabel As String
    Dim TempX As Double, TempY As Double
    Dim GroupNo As Integer
    Dim FrequencyCtr As Integer
    Dim SortIndex() As Integer
    Dim PI As RegressionModule.FuncDataType
    Dim TranX As Double
    Dim ResidY As Double
    Dim ErrorS As Integer
    Dim Error_Inverse As Integer
    Dim WGInfo As ColorPalette.LoessType
    Dim PIL As RegressionModule.FuncDataType
    Dim Gap As Double
    Dim FitX As Double
    Dim Sd As Double, FitY As Double
    Dim ShowLegendLines As Boolean
    Dim NumLegendRefs As Integer
    Dim InteriorLeft As Integer, InteriorRight As Integer, InteriorTop As Integer, InteriorBottom As Integer
    Dim ScatType As Integer
    Dim PLAO() As Integer
    Dim Temp_Int As Integer
    Dim S_On As Boolean
    Dim ScaleMax As Double, ScaleMin As Double
    Dim SymX As Single, SymY As Single
    Dim SymZ As Integer
    Dim InRange As Boolean
    Dim Shape As Integer
    Dim DataLabelOffset As Double
    Dim Sym As LegendStructures.SymbolStructure
    Dim Active As Boolean
    Dim ResidFormat As LegendStructures.LineStructure
    Dim Size As Integer
    Dim X1 As Double, X2 As Double, Y1 As Double, Y2 As Double

    ' Axes must be initialised for the orientation and the arrays allocated before any other SPT
    ' field is filled in below.
    SPT.Meta.InitializeAxes(SPT.PD.Orientation)
    SPT.PD.AllocateArrays()
    SPT.PlotSubType = SPIT.ScatterParms.PlotSubType

    ' ShowAlpha 0 sets both flags to 1 and ShowAlpha 1 sets both to 0; any other value leaves the
    ' flags as they were. NoIntFlag later decides whether each group's PageCount comes from
    ' SPT.NoInt (flag 0) or the input NoInt_In (flag 1).
    Select Case SPIT.ScatterParms.ShowAlpha
      Case = 0
        SPT.AlphaFlag = 1
        SPT.NoIntFlag = 1
      Case = 1
        SPT.AlphaFlag = 0
        SPT.NoIntFlag = 0
    End Select
    SPT.Alpha_In = SPIT.ScatterParms.Alpha
    SPT.NoInt_In = SPIT.ScatterParms.NoInt
    ' When IsEmptyName returns nonzero, the name is passed to MetaFileFalse before it is copied to
    ' SPT.MFName, so the metafile is created from the possibly updated name.
    If PathHelper.IsEmptyName(SPIT.ScatterParms.MetaFileName) <> 0 Then
      Call PathHelper.MetaFileFalse(SPIT.ScatterParms.MetaFileName)
    End If
    SPT.MFName = SPIT.ScatterParms.MetaFileName

    ' Both Using blocks dispose the metafile and its Graphics on every exit path. If the factory
    ' returns Nothing, the method leaves before any label has been filled, so nothing needs
    ' restoring.
    Using Picture As Metafile = PlotFormFactory.CreateMetafile(SPT.MFName)
      If IsNothing(Picture) Then Exit Sub
      Using Graph As Graphics = Graphics.FromImage(Picture)
        ' Antialiasing applies to every shape and line drawn below; text quality comes from the
        ' global result setting.
        Graph.SmoothingMode = SmoothingMode.AntiAlias
        Graph.TextRenderingHint = GlobalSettings.ResultPrecision

        ' Axes 2 and 3 carry x and axes 0 and 1 carry y throughout this method. The top and right
        ' axes are synced from the bottom and left ones before each axis loads its parameters by
        ' index.
        Call AxisHelper.ApplyAxisLabels(SPT.Axis, SPIT.ScatterParms.Labels)
        Call PlotFormFactory.SyncOppositeAxes(SPT.Axis(2), SPT.Axis(0))
        Call PlotFormFactory.SyncOppositeAxes(SPT.Axis(3), SPT.Axis(1))
        Call AxisScaling.LoadAxisParams(2, SPT.Axis(2))
        Call AxisScaling.LoadAxisParams(3, SPT.Axis(3))
        Call AxisScaling.LoadAxisParams(0, SPT.Axis(0))
        Call AxisScaling.LoadAxisParams(1, SPT.Axis(1))
        SPT.PD.NumGroups = SPIT.ScatterParms.NumGroups

        ' NumGroupsY1 bounds the loops over group legend labels, while SPT.PD.NumGroups bounds
        ' every data loop.
        NumGroupsY1 = SpecialFunctions.ComputeGroupN(GlobalSettings.DefaultStartIndex, SPT.PD.NumGroups)
        ' GroupCount is used from index 1; a zero count later suppresses all fitted lines and
        ' fills for that group.
        ReDim SPT.GroupCount(SPT.PD.NumGroups)

        ' With GraphicsInitType 1, every group gets the same points-per-group count. Otherwise
        ' RoutineSet 0 takes each group's own observation count, and 1, 2 and 3 share the fit's
        ' row count. Any other RoutineSet leaves the count at 0, hiding that group's fitted
        ' elements.
        For iGroup = 1 To SPT.PD.NumGroups
          If SPIT.ScatterParms.GraphicsInitType = 1 Then
            SPT.GroupCount(iGroup) = SPT.Ex.NumPointsPerGroup
          Else
            Select Case SPIT.ScatterParms.CurveFit.FPT.RoutineSet
              Case = 0
                SPT.GroupCount(iGroup) = SPIT.ScatterParms.CG(iGroup).NumObs
              Case = 2
                SPT.GroupCount(iGroup) = SPIT.ScatterParms.CurveFit.FPT.NumRows
              Case = 1
                SPT.GroupCount(iGroup) = SPIT.ScatterParms.CurveFit.FPT.NumRows
              Case = 3
                SPT.GroupCount(iGroup) = SPIT.ScatterParms.CurveFit.FPT.NumRows
            End Select
          End If
        Next iGroup

        ' Sized NumGroups+1 so groups index from 1; slot 0 is never filled.
        Dim GroupStats(SPT.PD.NumGroups) As LegendStructures.GroupAccumulator

        ' Active flags are numeric, so Or is bitwise and any nonzero result counts. For example,
        ' RegLine.Active 0 with RegFill.Active 1 gives 1. Confidence elements count only when NoCI
        ' is 0.
        Needed_Calc = False
        If (SPT.RegLine.Active Or SPT.RegFill.Active) <> 0 Then
          Needed_Calc = True
        End If
        If SPT.ResidLine.Active <> 0 Then
          Needed_Calc = True
        End If
        If SPIT.ScatterParms.CurveFit.FPT.NoCI = 0 Then
          If (SPT.CLInd.Active Or SPT.CLIndFill.Active) <> 0 Then
            Needed_Calc = True
          End If
        End If

        ' When there are more groups than DefaultStartIndex, the label at that index gets an extra
        ' string from the string table appended; with fewer groups, names are copied unchanged.
        For I = 1 To NumGroupsY1
          SPT.Symbols.Group(I).Text = SPIT.ScatterParms.GroupName(I)
          If SPT.PD.NumGroups > GlobalSettings.DefaultStartIndex Then
            If I = GlobalSettings.DefaultStartIndex Then SPT.Symbols.Group(I).Text &= StringTable.ReadString(393449)
          End If
        Next I

        ' Every weighted sum starts at zero here because the row loop below only adds to them.
        For iGroup = 1 To SPT.PD.NumGroups
          With GroupStats(iGroup)
            If SPT.NoIntFlag = 0 Then
              .PageCount = SPT.NoInt
            Else
              .PageCount = SPT.NoInt_In
            End If

            .BaselineOffset = 0.0#
            .KerningAmount = 0.0#
            .ColumnCount = 0
            .MinScale = 0.0#
            .MaxScale = 0.0#
            .WordSpacing = 0.0#
            .TextScale = 0.0#
            .HyphenWidth = 0.0#
            .LeadingValue = 0.0#
            .SpaceBefore = 0.0#
            .IsLandscape = False
            .ShowGridLines = Needed_Calc
          End With
        Next iGroup

        ' IDs are handed out in a fixed order. Regression line and fill share run 1, and the
        ' confidence line and fill share run 2. Spline, loess, residual and connecting-line runs
        ' get the next IDs only when active. Example: spline off, loess on, residuals on gives
        ' Loess.ID 3 and ResidLine.ID 4. Inactive elements keep whatever ID SPT already held.
        SUB_Group.FrameCount = 0
        SUB_Group.FrameCount += 1
        SPT.RegLine.ID = SUB_Group.FrameCount
        SPT.RegFill.ID = SUB_Group.FrameCount
        SUB_Group.FrameCount += 1
        SPT.CLInd.ID = SUB_Group.FrameCount
        SPT.CLIndFill.ID = SUB_Group.FrameCount
        If (SPT.Spline.Active Or SPT.SplineFill.Active) <> 0 Then
          SUB_Group.FrameCount += 1
          SPT.Spline.ID = SUB_Group.FrameCount
        End If
        If (SPT.Loess.Active Or SPT.LoessFill.Active) <> 0 Then
          SUB_Group.FrameCount += 1
          SPT.Loess.ID = SUB_Group.FrameCount
        End If
        If SPT.ResidLine.Active <> 0 Then
          SUB_Group.FrameCount += 1
          SPT.ResidLine.ID = SUB_Group.FrameCount
        End If
        If (SPT.ConnLine.Active Or SPT.ConnFill.Active) <> 0 Then
          SUB_Group.FrameCount += 1
          SPT.ConnLine.ID = SUB_Group.FrameCount
        End If
        ' Runs is sized FrameCount+1 because run 0 holds raw points and IDs count from 1.
        ReDim SUB_Group.Runs(SUB_Group.FrameCount)

        ' Either smoother needs the frequency-expanded points, so one flag covers both.
        SplineOn = False
        If (SPT.Loess.Active Or SPT.LoessFill.Active) <> 0 Then SplineOn = True
        If (SPT.Spline.Active Or SPT.SplineFill.Active) <> 0 Then SplineOn = True

        ' One run with an entry per group, filled only when SplineOn is set.
        ReDim SUB_Expanded.Runs(0)
        ReDim SUB_Expanded.Runs(0).Entries(SPT.PD.NumGroups)

        ' Group x extremes start inverted at ±1e308 so the first accepted point replaces both.
        ReDim GroupXMax(SPT.PD.NumGroups), GroupXMin(SPT.PD.NumGroups)
        ' Every run gets Level = NumGroups and an entry per group. Later drawing loops use Level
        ' as their group bound.
        For I2 = 0 To SUB_Group.FrameCount
          SUB_Group.Runs(I2).Level = SPT.PD.NumGroups
          ReDim SUB_Group.Runs(I2).Entries(SPT.PD.NumGroups)
          ' Only run 0 gets point arrays here, sized to NumRows as an upper bound. They are
          ' trimmed to the real count after the row pass.
          If I2 = 0 Then
            For iGroup = 1 To SPT.PD.NumGroups
              GroupXMax(iGroup) = -1.0E+308
              GroupXMin(iGroup) = 1.0E+308
              With SUB_Group.Runs(0).Entries(iGroup)
                .LineCount = 0
                ReDim .LineStarts(SPIT.ScatterParms.NumRows)
                ReDim .LineBaselines(SPIT.ScatterParms.NumRows)
                ReDim .GlyphAdvances(SPIT.ScatterParms.NumRows)
                ReDim .GlyphOffsets(SPIT.ScatterParms.NumRows)
                ' SpanWidths and LineTexts exist only when their variable is set; every later
                ' access is guarded by the same RadiusVar or DataLabelVar test.
                If SPIT.ScatterParms.RadiusVar > 0 Then ReDim .SpanWidths(SPIT.ScatterParms.NumRows)
                If SPIT.ScatterParms.DataLabelVar > 0 Then ReDim .LineTexts(SPIT.ScatterParms.NumRows)
                ReDim .LineHeights(SPIT.ScatterParms.NumRows)
                ReDim .LineWidths(SPIT.ScatterParms.NumRows)
                .GlyphCount = 0
                .SpanCount = 0
              End With
            Next iGroup
          End If
        Next I2

        TX = 0
        ' Sized for every row and cut back to TX accepted rows before the data bar, line and tick
        ' passes use it.
        ReDim Scatter(SPIT.ScatterParms.NumRows)
        Xscale = SPT.Axis(2).Scale
        YScale = SPT.Axis(0).Scale
        ' Ranges start inverted so the first accepted row sets both ends; the same is done for the
        ' radius range on SPT.PD.
        XMin = 1.0E+308
        Xmax = -1.0E+308
        YMin = 1.0E+308
        YMax = -1.0E+308
        SPT.PD.ZMin = 1.0E+308
        SPT.PD.ZMax = -1.0E+308
        For I = 1 To SPIT.ScatterParms.NumRows
          With SPIT.XYData(I)
            ' TryReadValue converts each raw cell according to the axis scale and reports
            ' validity. A row needs both coordinates valid to be kept.
            Call PlotRenderer3.TryReadValue(.X, Xscale, X, XValid)
            Call PlotRenderer3.TryReadValue(.Y, YScale, Y, YValid)
            ' Negative weights and frequencies are clamped to 0, and the frequency is truncated by
            ' Int. For example, F 2.7 and W 0.5 give Frequency 2 and AvgX 1. A row with zero
            ' frequency or zero weight is dropped.
            WCount = .W
            If WCount < 0 Then WCount = 0
            Frequency = Int(.F) : If Frequency < 0 Then Frequency = 0

            AvgX = Frequency * WCount

            ' The radius is read only when a radius variable is set; otherwise the -1.7E+308
            ' marker is stored so symbol sizing falls back to 100.
            If SPIT.ScatterParms.RadiusVar > 0 Then
              Radius = CDbl(.Z)
            Else
              Radius = -1.7E+308
            End If
            If SPIT.ScatterParms.DataLabelVar > 0 Then
              DataLabel = .Text
            Else
              DataLabel = ""
            End If

            ' Accepted rows go into Scatter in input order, so Scatter(k) is the k-th valid row,
            ' not row k of XYData.
            If YValid And XValid And AvgX > 0 Then
              TX = TX + 1

              With Scatter(TX)
                .X = X
                .Y = Y
                .F = Frequency
                .W = WCount
                .Z = Radius
                If SPIT.ScatterParms.DataLabelVar > 0 Then
                  .Text = DataLabel
                End If
                ' The scaled coordinates feed the group lists and sums. A point whose scaled x or
                ' y equals -1.7E+308 still stays in Scatter and the overall range but is left out
                ' of its group.
                .XScaled = PlotFormFactory.UnscaleValue(.X, SPT.Axis(2).Scale, SPT.Axis(2).LogBaseId)
                .YScaled = PlotFormFactory.UnscaleValue(.Y, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId)
                TempX = .XScaled : TempY = .YScaled
                ' The group number indexes both Runs(0).Entries and GroupStats, so it must lie in
                ' 1..NumGroups.
                .Group = SPIT.XYData(I).Group
                'Accumulate the calculations by group
                If (TempX <> -1.7E+308) And (TempY <> -1.7E+308) Then
                  GroupNo = .Group
                  ' Each group point keeps its source row number, scaled x (LineBaselines), scaled
                  ' y (GlyphAdvances), frequency (LineWidths) and weight (LineHeights).
                  With SUB_Group.Runs(0).Entries(GroupNo)
                    .LineCount = .LineCount + 1
                    .LineStarts(.LineCount) = I
                    .LineBaselines(.LineCount) = TempX
                    .GlyphAdvances(.LineCount) = TempY
                    .LineWidths(.LineCount) = Frequency
                    .LineHeights(.LineCount) = WCount
                    ' These extremes are in scaled x and feed the loess interval bounds.
                    If .LineBaselines(.LineCount) > GroupXMax(GroupNo) Then
                      GroupXMax(GroupNo) = .LineBaselines(.LineCount)
                    End If
                    If .LineBaselines(.LineCount) < GroupXMin(GroupNo) Then
                      GroupXMin(GroupNo) = .LineBaselines(.LineCount)
                    End If
                    If SPIT.ScatterParms.RadiusVar > 0 Then
                      .SpanWidths(.LineCount) = Radius
                      If Radius <> -1.7E+308 Then
                        ' The radius range ignores the missing-radius marker so it cannot stretch
                        ' the size scale.
                        If Radius > SPT.PD.ZMax Then SPT.PD.ZMax = Radius
                        If Radius < SPT.PD.ZMin Then SPT.PD.ZMin = Radius
                      End If
                    End If
                    If SPIT.ScatterParms.DataLabelVar > 0 Then .LineTexts(.LineCount) = DataLabel
                  End With

                  ' Weighted sums for UpdateStatistics: point count, frequency total, Σw, Σxw
                  ' (stored twice), Σyw (stored twice), Σxyw, Σx²w and Σy²w. For example, points
                  ' (1,2) and (3,4), each with w 1, give Σw 2, Σxw 4, Σyw 6, Σxyw 14, Σx²w 10 and
                  ' Σy²w 20.
                  With GroupStats(GroupNo)
                    .ColumnCount = .ColumnCount + 1
                    .BaselineOffset = .BaselineOffset + Frequency
                    .KerningAmount = .KerningAmount + AvgX
                    .MinScale = .MinScale + TempX * AvgX
                    .MaxScale = .MaxScale + TempY * AvgX
                    .WordSpacing = .WordSpacing + TempX * AvgX
                    .TextScale = .TextScale + TempY * AvgX
                    .HyphenWidth = .HyphenWidth + TempX * TempY * AvgX
                    .LeadingValue = .LeadingValue + TempX * TempX * AvgX
                    .SpaceBefore = .SpaceBefore + TempY * TempY * AvgX
                  End With
                End If
                ' The overall range uses the values returned by TryReadValue, not the scaled ones,
                ' and includes points left out of their group.
                If X > Xmax Then Xmax = X
                If X < XMin Then XMin = X
                If Y > YMax Then YMax = Y
                If Y < YMin Then YMin = Y
              End With
            End If
          End With
        Next I
        '-------------------------------------------------------------------------
        'Correct problem fo no data
        If TX = 0 Then
          ' With no accepted row, the range becomes the last values read with a span of 1, so axis
          ' scaling never gets a zero width. With no rows at all that is 0..1.
          XMin = X : Xmax = X + 1
          YMin = Y : YMax = Y + 1
        End If

        ' Trims the point arrays to the real count. SpanWidths, LineTexts and GlyphOffsets keep
        ' their NumRows length, but only indices up to LineCount are read.
        For iGroup = 1 To SUB_Group.Runs(0).Level
          With SUB_Group.Runs(0).Entries(iGroup)
            ReDim Preserve .LineStarts(.LineCount)
            ReDim Preserve .LineBaselines(.LineCount)
            ReDim Preserve .GlyphAdvances(.LineCount)
            ReDim Preserve .LineWidths(.LineCount)
            ReDim Preserve .LineHeights(.LineCount)
          End With
          If SplineOn = True Then
            With SUB_Expanded.Runs(0).Entries(iGroup)
              ' The expanded count is the group's frequency total, and each point is repeated
              ' Frequency times. For example, frequencies 2 and 1 give three entries, with the
              ' first point appearing twice.
              .LineCount = CInt(GroupStats(iGroup).BaselineOffset)
              ReDim .LineBaselines(.LineCount)
              ReDim .GlyphAdvances(.LineCount)
              ReDim .LineStarts(.LineCount)
              ReDim .LineHeights(.LineCount)
              FrequencyCtr = 0
              For iRow = 1 To SUB_Group.Runs(0).Entries(iGroup).LineCount
                ' Frequencies were truncated to whole numbers on input, so CInt here gives the
                ' exact repeat count.
                For J = 1 To CInt(SUB_Group.Runs(0).Entries(iGroup).LineWidths(iRow))
                  FrequencyCtr += 1
                  .LineBaselines(FrequencyCtr) = SUB_Group.Runs(0).Entries(iGroup).LineBaselines(iRow)
                  .GlyphAdvances(FrequencyCtr) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(iRow)
                  .LineHeights(FrequencyCtr) = SUB_Group.Runs(0).Entries(iGroup).LineHeights(iRow)
                  .LineStarts(FrequencyCtr) = SUB_Group.Runs(0).Entries(iGroup).LineStarts(iRow)
                Next J
              Next iRow
            End With
          End If
        Next iGroup

        ' The connecting line copies run 0 in an order chosen by Option1: 0 keeps input order, 1
        ' sorts by x and 2 sorts by y. SortIndex maps each output position to a source index.
        If (SPT.ConnLine.Active Or SPT.ConnFill.Active) <> 0 Then
          For iGroup = 1 To SPT.PD.NumGroups
            With SUB_Group.Runs(SPT.ConnLine.ID).Entries(iGroup)
              .LineCount = SUB_Group.Runs(0).Entries(iGroup).LineCount
              ReDim .LineBaselines(.LineCount)
              ReDim .GlyphAdvances(.LineCount)
              ReDim SortIndex(.LineCount)
              Select Case SPT.ConnLine.Option1
                Case = 0
                  For I = 1 To .LineCount
                    SortIndex(I) = I
                  Next I
                Case = 1
                  Call ArraySorter.ArgSortDoubles(.LineCount, SUB_Group.Runs(0).Entries(iGroup).LineBaselines, SortIndex)
                Case = 2
                  Call ArraySorter.ArgSortDoubles(.LineCount, SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances, SortIndex)
              End Select
              For I = 1 To .LineCount
                I3 = SortIndex(I)
                .LineBaselines(I) = SUB_Group.Runs(0).Entries(iGroup).LineBaselines(I3)
                .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I3)
              Next I
            End With
          Next iGroup
          ' A cancellation here exits before any label template has been filled, so skipping the
          ' restore block leaves nothing altered.
          If BackgroundW.CancellationPending = True Then Exit Sub
        End If

        For iGroup = 1 To SPT.PD.NumGroups
          ' PageWidth, PageHeight and Zoom, read below for lines and bands, are not set anywhere
          ' else in this method, so they come from this call on each group's sums.
          Call PlotRenderer3.UpdateStatistics(GroupStats(iGroup))
        Next iGroup

        ' Each residual segment stores x, observed y (GlyphAdvances) and fitted y (GlyphOffsets).
        ' GraphicsInitType 2 evaluates the fitted model, while type 1 uses the straight line from
        ' the group statistics.
        If SPT.ResidLine.Active <> 0 Then
          Select Case SPIT.ScatterParms.GraphicsInitType
            Case = 2
              ' One result slot per group, shared by all points of the loop.
              ReDim PI.P_V(SPT.PD.NumGroups)
              For iGroup = 1 To SPT.PD.NumGroups
                With SUB_Group.Runs(SPT.ResidLine.ID).Entries(iGroup)
                  .LineCount = SUB_Group.Runs(0).Entries(iGroup).LineCount
                  ReDim .LineBaselines(.LineCount)
                  ReDim .GlyphAdvances(.LineCount)
                  ReDim .GlyphOffsets(.LineCount)
                  For I = 1 To SUB_Group.Runs(0).Entries(iGroup).LineCount
                    ' PI receives both the raw x and its forward transform for the fit routines;
                    ' TranX is the same transform used for the direct model evaluation.
                    PI.XVal = SUB_Group.Runs(0).Entries(iGroup).LineBaselines(I)
                    PI.XTran = FitRoutines.ForwardTransformX(SPIT.ScatterParms.CurveFit.FPT.XTransNo, PI.XVal)
                    TempX = SUB_Group.Runs(0).Entries(iGroup).LineBaselines(I)
                    TranX = FitRoutines.ForwardTransformX(SPIT.ScatterParms.CurveFit.FPT.XTransNo, TempX)
                    ' FuncType 1 evaluates the model in transformed x. For RoutineSet 0, it
                    ' back-transforms y and optionally corrects bias from the group's variance
                    ' terms. FuncType 2 evaluates at raw x. RoutineSets 1 to 3 go through their
                    ' own routine on PI and read FVal or YTran from it.
                    Select Case SPIT.ScatterParms.CurveFit.FPT.FuncType
                      Case = 1
                        .LineBaselines(I) = TempX
                        Select Case SPIT.ScatterParms.CurveFit.FPT.RoutineSet
                          Case = 0
                            Call EvaluateModel(TranX, SPIT.ScatterParms.CurveFit.FPT.ModelType, SPIT.ScatterParms.CG(iGroup), ResidY)
                            ' The fitted value is brought back to data units first; the bias
                            ' correction is then applied only when Bias is nonzero.
                            ResidY = FitRoutines.BackTransformY(SPIT.ScatterParms.CurveFit.FPT.YTransNo, ResidY)
                            If SPIT.ScatterParms.CurveFit.Bias <> 0 Then
                              ResidY = FitRoutines.ApplyBiasTransform(SPIT.ScatterParms.CurveFit.FPT.YTransNo, ResidY, SPIT.ScatterParms.CG(iGroup).Sgm2, SPIT.ScatterParms.CG(iGroup).LogSgm2)
                            End If
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = ResidY
                          Case = 2
                            Call ComputeFitValues(PI, SPIT.ScatterParms.CurveFit)
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = PI.FVal
                          Case = 1
                            Call ComputeStandardErrorBounds(PI, SPIT.ScatterParms.CurveFit)
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = PI.FVal
                          Case = 3
                            Call ComputeConfidenceBounds(PI, SPIT.ScatterParms.CurveFit)
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = PI.FVal
                        End Select
                      Case = 2
                        .LineBaselines(I) = TempX
                        Select Case SPIT.ScatterParms.CurveFit.FPT.RoutineSet
                          Case = 0
                            Call EvaluateModel(TempX, SPIT.ScatterParms.CurveFit.FPT.ModelType, SPIT.ScatterParms.CG(iGroup), ResidY)
                            .LineBaselines(I) = TempX
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = ResidY
                          Case = 2
                            Call ComputeFitValues(PI, SPIT.ScatterParms.CurveFit)
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = PI.FVal
                          Case = 1
                            Call ComputeStandardErrorBounds(PI, SPIT.ScatterParms.CurveFit)
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = PI.YTran
                          Case = 3
                            Call ComputeConfidenceBounds(PI, SPIT.ScatterParms.CurveFit)
                            .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                            .GlyphOffsets(I) = PI.YTran
                        End Select
                    End Select
                  Next I
                  ' Both observed and fitted residual ends widen the y range so every segment fits
                  ' on the plot.
                  Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
                  Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphOffsets, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
                End With
              Next iGroup
            ' Straight-line residuals need at least two points in a group; groups with fewer are
            ' left empty. Only observed y values are passed to the range here.
            Case = 1
              For iGroup = 1 To SPT.PD.NumGroups
                If GroupStats(iGroup).ColumnCount >= 2 Then
                  With SUB_Group.Runs(SPT.ResidLine.ID).Entries(iGroup)
                    .LineCount = SUB_Group.Runs(0).Entries(iGroup).LineCount
                    ReDim .LineBaselines(.LineCount)
                    ReDim .GlyphAdvances(.LineCount)
                    ReDim .GlyphOffsets(.LineCount)
                    For I = 1 To .LineCount
                      .LineBaselines(I) = SUB_Group.Runs(0).Entries(iGroup).LineBaselines(I)
                      .GlyphAdvances(I) = SUB_Group.Runs(0).Entries(iGroup).GlyphAdvances(I)
                      ' Fitted y is PageWidth + PageHeight·x. For example, 1 and 2 at x 3 give 7.
                      .GlyphOffsets(I) = GroupStats(iGroup).PageWidth + GroupStats(iGroup).PageHeight * .LineBaselines(I)
                    Next I
                    Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
                  End With
                End If
              Next iGroup
          End Select
        End If

        ' The x range is finalised before any fitted curve is built, because the regression and
        ' confidence grids span the final axis minimum and maximum.
        SPT.PD.PointCount = TX
        SPT.PD.LogScale(SPT.PD.IndexX) = SPT.Axis(2).Scale
        ' Both x axes share the same data range, so top and bottom scales always match.
        SPT.Axis(2).Ref.DataMax = Xmax
        SPT.Axis(2).Ref.DataMin = XMin
        SPT.Axis(3).Ref.DataMax = Xmax
        SPT.Axis(3).Ref.DataMin = XMin

        Call PlotFormFactory.ApplyAxisScale(SPT.Axis(2), SPT.Axis(3), XMin, Xmax, False)

        ' ComputeAxisRange produces Ref.Minimum and Ref.Maximum, which are copied into Meta for
        ' layout and coordinate mapping.
        Call PlotRenderer3.ComputeAxisRange(SPT.Axis(2))
        Call PlotRenderer3.ComputeAxisRange(SPT.Axis(3))

        SPT.Meta.Max(SPT.Meta.XAxisIndex) = SPT.Axis(2).Ref.Maximum
        SPT.Meta.Min(SPT.Meta.XAxisIndex) = SPT.Axis(2).Ref.Minimum

        ' Loess runs on the frequency-expanded points. The span is Option1 percent, so 25 gives
        ' 0.25, raised to at least 0.01. Iterations come from Option3 and the degree setting is
        ' Option2+1. It yields NumCalcs points between the group's x extremes.
        If (SPT.Loess.Active Or SPT.LoessFill.Active) <> 0 Then
          For iGroup = 1 To SPT.PD.NumGroups
            ErrorS = 0
            With SUB_Group.Runs(SPT.Loess.ID).Entries(iGroup)
              WGInfo.N = SUB_Expanded.Runs(0).Entries(iGroup).LineCount
              WGInfo.Frac = SPT.Loess.Option1 / 100
              If WGInfo.Frac < 0.01 Then WGInfo.Frac = 0.01
              If WGInfo.Frac > 99 Then WGInfo.Frac = 0.99
              WGInfo.NumIters = SPT.Loess.Option3
              WGInfo.P = SPT.Loess.Option2 + 1
              WGInfo.XMax = GroupXMax(iGroup)
              WGInfo.XMin = GroupXMin(iGroup)
              WGInfo.NumIntervals = SPT.Loess.NumCalcs
              .LineCount = SPT.Loess.NumCalcs
              Call CurveFitting.BuildLoessIntervals(WGInfo, SUB_Expanded.Runs(0).Entries(iGroup).LineBaselines, SUB_Expanded.Runs(0).Entries(iGroup).GlyphAdvances, .LineBaselines, .GlyphAdvances, ErrorS)
              ' On a reported error the curve is emptied, so it is neither drawn nor allowed to
              ' affect the y range.
              If ErrorS <> 0 Then .LineCount = 0
              Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
            End With
          Next iGroup
        End If
        ' The smoothing curve also uses the expanded points, with NumCalcs output points and
        ' Option1+1 as its order setting. An error empties the curve just as for loess.
        If (SPT.Spline.Active Or SPT.SplineFill.Active) <> 0 Then
          For iGroup = 1 To SPT.PD.NumGroups
            Error_Inverse = 0
            With SUB_Group.Runs(SPT.Spline.ID).Entries(iGroup)
              .LineCount = SPT.Spline.NumCalcs
              Call CurveFitting.FitSmoothingCurve(SUB_Expanded.Runs(0).Entries(iGroup).LineCount, .LineCount, SPT.Spline.Option1 + 1, _
               SUB_Expanded.Runs(0).Entries(iGroup).LineBaselines, SUB_Expanded.Runs(0).Entries(iGroup).GlyphAdvances, .LineBaselines, .GlyphAdvances, Error_Inverse)

              If Error_Inverse <> 0 Then .LineCount = 0
              Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
            End With
          Next iGroup
        End If


        ' Regression and confidence curves share one x grid of NumCalcs points across the final x
        ' axis. Starting one Gap below the minimum makes the first increment land on it. For
        ' example, 0..10 with 11 points gives Gap 1 and x = 0, 1, …, 10.
        If (SPT.RegLine.Active Or SPT.RegFill.Active Or SPT.CLInd.Active Or SPT.CLIndFill.Active) <> 0 Then
          Gap = (SPT.Axis(2).Ref.Maximum - SPT.Axis(2).Ref.Minimum) / (SPT.CLInd.NumCalcs - 1)
          PIL.XVal = SPT.Axis(2).Ref.Minimum - Gap

          For iGroup = 1 To SPT.PD.NumGroups
            ' Groups with a zero count get empty arrays here, and the drawing loops skip them.
            If SPT.RegLine.ID <> 0 Then
              With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                If SPT.GroupCount(iGroup) = 0 Then
                  .LineCount = 0
                Else
                  .LineCount = SPT.CLInd.NumCalcs
                End If
                ReDim .LineBaselines(.LineCount)
                ReDim .GlyphAdvances(.LineCount)
              End With
            End If
            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
              If SPT.GroupCount(iGroup) = 0 Then
                .LineCount = 0
              Else
                .LineCount = SPT.CLInd.NumCalcs
              End If
              ReDim .LineBaselines(.LineCount)
              ReDim .GlyphAdvances(.LineCount)
              ReDim .GlyphOffsets(.LineCount)
            End With
          Next iGroup

          ' GraphicsInitType 2 evaluates the fitted model at each grid x. Type 1 uses each group's
          ' straight line, with a band of half the square root of Zoom.
          Select Case SPIT.ScatterParms.GraphicsInitType
            Case = 2
              For I = 1 To SPT.CLInd.NumCalcs
                ' The per-group result array is reallocated for each grid point so no value
                ' carries over from the previous x.
                ReDim PIL.P_V(SPT.PD.NumGroups)
                PIL.XVal = PIL.XVal + Gap
                PIL.XTran = FitRoutines.ForwardTransformX(SPIT.ScatterParms.CurveFit.FPT.XTransNo, PIL.XVal)

                ' FuncType 1 hands the transformed x to the fit while still storing raw x for
                ' drawing. RoutineSet 0 reads per-group Yhat, LCL and UCL, while RoutineSets 1 to
                ' 3 read shared fields of PIL.
                Select Case SPIT.ScatterParms.CurveFit.FPT.FuncType
                  Case = 1
                    For iGroup2 = 1 To SPT.PD.NumGroups
                      If SPT.GroupCount(iGroup2) > 0 Then
                        Select Case SPIT.ScatterParms.CurveFit.FPT.RoutineSet
                          Case = 0
                            Call FitRoutines.UpdatePlotPoint(iGroup2, 1, PIL.XTran, PIL, SPIT.ScatterParms.CurveFit, SPIT.ScatterParms.CG(iGroup2))
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.P_V(iGroup2).Yhat
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.P_V(iGroup2).LCL
                              .GlyphOffsets(I) = PIL.P_V(iGroup2).UCL
                            End With
                          Case = 2
                            Call ComputeFitValues(PIL, SPIT.ScatterParms.CurveFit)
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.YRaw
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.LPL
                              .GlyphOffsets(I) = PIL.UPL
                            End With
                          Case = 1
                            Call ComputeStandardErrorBounds(PIL, SPIT.ScatterParms.CurveFit)
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.YRaw
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.LPL
                              .GlyphOffsets(I) = PIL.UPL
                            End With
                          Case = 3
                            Call ComputeConfidenceBounds(PIL, SPIT.ScatterParms.CurveFit)
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.YRaw
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup2)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.LPL
                              .GlyphOffsets(I) = PIL.UPL
                            End With
                        End Select
                      End If

                    Next iGroup2
                  ' FuncType 2 evaluates at raw x. For RoutineSets 1 to 3, XTran is overwritten
                  ' with XVal so those routines also see untransformed x.
                  Case = 2
                    For iGroup = 1 To SPT.PD.NumGroups
                      If SPT.GroupCount(iGroup) > 0 Then
                        Select Case SPIT.ScatterParms.CurveFit.FPT.RoutineSet
                          Case = 0
                            Call FitRoutines.UpdatePlotPoint(iGroup, 1, PIL.XVal, PIL, SPIT.ScatterParms.CurveFit, SPIT.ScatterParms.CG(iGroup))
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.P_V(iGroup).Yhat
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.P_V(iGroup).LCL
                              .GlyphOffsets(I) = PIL.P_V(iGroup).UCL
                            End With
                          Case = 2
                            PIL.XTran = PIL.XVal
                            Call ComputeFitValues(PIL, SPIT.ScatterParms.CurveFit)
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.FVal
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.LPL
                              .GlyphOffsets(I) = PIL.UPL
                            End With
                          Case = 1
                            PIL.XTran = PIL.XVal
                            Call ComputeStandardErrorBounds(PIL, SPIT.ScatterParms.CurveFit)
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.FVal
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.LPL
                              .GlyphOffsets(I) = PIL.UPL
                            End With
                          Case = 3
                            PIL.XTran = PIL.XVal
                            Call ComputeConfidenceBounds(PIL, SPIT.ScatterParms.CurveFit)
                            With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.FVal
                            End With
                            With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                              .LineBaselines(I) = PIL.XVal
                              .GlyphAdvances(I) = PIL.LPL
                              .GlyphOffsets(I) = PIL.UPL
                            End With
                        End Select
                      End If
                    Next iGroup
                End Select
              Next I
            Case = 1
              For I = 1 To SPT.CLInd.NumCalcs
                ReDim PIL.P_V(SPT.PD.NumGroups)
                PIL.XVal = PIL.XVal + Gap
                ' The straight-line path uses a fixed transform code. FuncType 1 uses the
                ' transformed value both for evaluation and as the stored x; any other FuncType
                ' uses raw x.
                PIL.XTran = FitRoutines.ForwardTransformX(6, PIL.XVal)
                If SPIT.ScatterParms.CurveFit.FPT.FuncType = 1 Then
                  FitX = PIL.XTran
                Else
                  FitX = PIL.XVal
                End If
                For iGroup = 1 To SPT.PD.NumGroups
                  ' The band half-width is √Zoom/2. For example, Zoom 4 with fitted y 5 gives a
                  ' band from 4 to 6.
                  Sd = Math.Sqrt(GroupStats(iGroup).Zoom) / 2
                  FitY = GroupStats(iGroup).PageWidth + GroupStats(iGroup).PageHeight * FitX

                  With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                    .LineBaselines(I) = FitX
                    .GlyphAdvances(I) = FitY
                  End With
                  With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                    .LineBaselines(I) = FitX
                    .GlyphAdvances(I) = (FitY - Sd)
                    .GlyphOffsets(I) = (FitY + Sd)
                  End With
                Next iGroup
              Next I
          End Select

          ' Only active elements of non-empty groups set their final point count and widen the y
          ' range. Confidence bands add both edges.
          For iGroup = 1 To SPT.PD.NumGroups
            If SPT.GroupCount(iGroup) > 0 Then
              If (SPT.RegLine.Active Or SPT.RegFill.Active) <> 0 Then
                With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                  .LineCount = SPT.CLInd.NumCalcs
                  Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
                End With
              End If
              If (SPT.CLInd.Active Or SPT.CLIndFill.Active) <> 0 Then
                With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                  .LineCount = SPT.CLInd.NumCalcs
                  Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
                  Call PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphOffsets, SPT.Axis(0).Scale, SPT.Axis(0).LogBaseId, YMin, YMax)
                End With
              End If
            End If
          Next iGroup
        End If

        ' The y range now includes every derived series, and both y axes share it.
        SPT.Axis(0).Ref.DataMax = YMax
        SPT.Axis(0).Ref.DataMin = YMin
        SPT.Axis(1).Ref.DataMax = YMax
        SPT.Axis(1).Ref.DataMin = YMin

        Call AxisScaling.SetAxisLines(SPT)
        SPT.PD.LogScale(SPT.PD.IndexY) = SPT.Axis(0).Scale

        Call PlotFormFactory.ApplyAxisScale(SPT.Axis(0), SPT.Axis(1), _
        YMin, YMax, False)

        ' This exit also comes before any label is filled, so leaving without the restore block is
        ' harmless.
        If BackgroundW.CancellationPending = True Then
          Exit Sub
        End If


        ' Scatter now holds exactly the accepted rows for the data bar, line and tick passes.
        ReDim Preserve Scatter(TX)

        ' Each FillTemplateText here is undone by a matching RestoreTextLine at the end, so the
        ' two lists must stay in step when labels are added or removed.
        PlotRenderer3.FillTemplateText(SPT.Axis(2).Label, SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Axis(3).Label, SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Axis(0).Label, SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Axis(1).Label, SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title1(2), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title2(2), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title1(3), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title2(3), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title1(0), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title2(0), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title1(1), SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Labs.Title2(1), SPIT.ScatterParms)
        For I = 1 To SPT.Labs.NumComments
          PlotRenderer3.FillTemplateText(SPT.Labs.Comments(I), SPIT.ScatterParms)
        Next I
        PlotRenderer3.FillTemplateText(SPT.Legend.Label, SPIT.ScatterParms)
        PlotRenderer3.FillTemplateText(SPT.Legend.Label2, SPIT.ScatterParms)

        ' From this point on, cancellation jumps to RestoreLabels instead of exiting, so the
        ' filled templates are always put back.
        If BackgroundW.CancellationPending = True Then
          GoTo RestoreLabels
        End If


        ' The y axes are ranged only after all series have widened YMin and YMax; Meta keeps the
        ' result for layout and mapping.
        Call PlotRenderer3.ComputeAxisRange(SPT.Axis(0))
        Call PlotRenderer3.ComputeAxisRange(SPT.Axis(1))

        SPT.Meta.Max(SPT.Meta.YAxisIndex) = SPT.Axis(0).Ref.Maximum
        SPT.Meta.Min(SPT.Meta.YAxisIndex) = SPT.Axis(0).Ref.Minimum

        ' Label sizes are measured on the real Graphics before layout, because layout needs them
        ' to place the axes.
        Call ForestPlotRenderer.MeasureAxisLabels(SPT.Axis(0), Graph, 0)
        Call ForestPlotRenderer.MeasureAxisLabels(SPT.Axis(1), Graph, 0)
        Call ForestPlotRenderer.MeasureAxisLabels(SPT.Axis(3), Graph, 0)
        Call ForestPlotRenderer.MeasureAxisLabels(SPT.Axis(2), Graph, 0)

        Call PlotFormFactory.BuildExtraLines(SPT.NumExtraLines, SPT.ExtraLines, SPT.ExtraLineAddEnds, SPT.GridLine1(0), SPT.GridLine2(0), SPT.GridLine1(1), SPT.GridLine2(1))

        ' The line entries of the legend appear when any line element is active and its legend
        ' label is shown. The flags are combined with a bitwise And, which must be nonzero.
        ShowLegendLines = False
        If (SPT.RegLine.Active And SPT.Legend.TextLabels(1).Show) <> 0 Then ShowLegendLines = True
        If (SPT.ResidLine.Active And SPT.Legend.TextLabels(2).Show) <> 0 Then ShowLegendLines = True
        If SPIT.ScatterParms.CurveFit.FPT.NoCI = 0 Then
          If (SPT.CLInd.Active And SPT.Legend.TextLabels(3).Show) <> 0 Then ShowLegendLines = True
        End If
        If (SPT.Loess.Active And SPT.Legend.TextLabels(4).Show) <> 0 Then ShowLegendLines = True
        If (SPT.Spline.Active And SPT.Legend.TextLabels(5).Show) <> 0 Then ShowLegendLines = True
        If (SPT.ConnLine.Active And SPT.Legend.TextLabels(6).Show) <> 0 Then ShowLegendLines = True
        If (SPT.MeanLineVert.Active And SPT.Legend.TextLabels(7).Show) <> 0 Then ShowLegendLines = True
        If (SPT.MeanLineHort.Active And SPT.Legend.TextLabels(8).Show) <> 0 Then ShowLegendLines = True

        ' Referenced reference lines and extra symbols also turn legend lines on.
        NumLegendRefs = 0
        Call LegendLayout.CountVisibleLines(NumLegendRefs, SPT.NumLines, SPT.Legend, SPT.ExtraLines, SPT.Line)
        Call LegendLayout.ValidateSymbolRefs(NumLegendRefs, SPT.Legend, SPT.ExtraSymbols)
        If NumLegendRefs > 0 Then ShowLegendLines = True

        ' With IndPlots 0, every group label is shown and visibility is computed across all
        ' groups. Otherwise only groups with points keep a label, and visibility is computed for a
        ' single group.
        If SPIT.ScatterParms.IndPlots = 0 Then
          For I = 1 To NumGroupsY1
            SPT.Legend.GroupLabels(I).ShowGroup = True
          Next I
          Call LegendLayout.UpdateGroupLegendVisibility(SPT.PD.NumGroups, ShowLegendLines, SPT.Legend)
        Else
          For I = 1 To NumGroupsY1
            SPT.Legend.GroupLabels(I).ShowGroup = SUB_Group.Runs(0).Entries(I).LineCount > 0
          Next I
          Call LegendLayout.UpdateGroupLegendVisibility(1, ShowLegendLines, SPT.Legend)
        End If

        ' Entries are built in two passes. The array is reallocated without Preserve between them,
        ' so pass 2 starts from empty entries sized to NumEntries+10. The legend is then fitted
        ' into the data area.
        Call LegendLayout.LayoutLegendTitles(1, SPT.Legend, Graph)
        Call LegendLayout.DrawLegendEntries(1, SPT, Graph)
        ReDim SPT.Legend.Entry(SPT.Legend.NumEntries + 10)
        Call LegendLayout.DrawLegendEntries(2, SPT, Graph)
        Call LegendLayout.FitLegendLayout(SPT.PD.DataWidth, SPT.PD.DataHeight, SPT.Legend)

        If BackgroundW.CancellationPending = True Then
          GoTo RestoreLabels
        End If

        ' Layout fills the Meta positions (edges, axis locations, extents) that every drawing call
        ' below depends on.
        Call ChartRenderer2.LayoutScatterPlot(SPT, Graph)

        ' Background fill and frame cover the whole canvas from 0 to RightEdge and from 0 to
        ' Bottom.
        If SPT.PD.ShowBackgroundFill <> 0 Then
          Call AxisHelper.FillRectangle(SPT.PD.BackgroundTransparency, SPT.PD.BackgroundFill, 0, SPT.Meta.RightEdge, 0, SPT.Meta.Bottom, Graph)
        End If
        If SPT.PD.ShowBackgroundFrame <> 0 Then
          Call AxisHelper.DrawBoxOutline(SPT.PD.BackgroundFrame, 0, SPT.Meta.RightEdge, 0, SPT.Meta.Bottom, Graph)
        End If

        ' The interior rectangle is the axis box pushed outward by each axis's extension.
        InteriorLeft = SPT.Meta.AxisLoc(0) - SPT.Meta.iExtend(0)
        InteriorRight = SPT.Meta.AxisLoc(1) + SPT.Meta.iExtend(1)
        InteriorTop = SPT.Meta.AxisLoc(2) - SPT.Meta.iExtend(3)
        InteriorBottom = SPT.Meta.AxisLoc(3) + SPT.Meta.iExtend(2)
        If SPT.PD.ShowInteriorFill <> 0 Then
          Call AxisHelper.FillRectangle(SPT.PD.InteriorTransparency, SPT.PD.InteriorFill, InteriorLeft, InteriorRight, InteriorTop, InteriorBottom, Graph)
        End If

        ' Each direction maps its data minimum and maximum onto axis positions. For y, the minimum
        ' goes to AxisLoc(3) and the maximum to AxisLoc(2); for x, the minimum goes to AxisLoc(0)
        ' and the maximum to AxisLoc(1).
        Call ChartRenderer2.ComputeSlopeIntercept(SPT.Meta.Min(SPT.Meta.YAxisIndex), SPT.Meta.Max(SPT.Meta.YAxisIndex), SPT.Meta.AxisLoc(3), SPT.Meta.AxisLoc(2), SPT.Meta.Intercept(SPT.Meta.YAxisIndex), SPT.Meta.Slope(SPT.Meta.YAxisIndex))
        Call ChartRenderer2.ComputeSlopeIntercept(SPT.Meta.Min(SPT.Meta.XAxisIndex), SPT.Meta.Max(SPT.Meta.XAxisIndex), SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.Intercept(SPT.Meta.XAxisIndex), SPT.Meta.Slope(SPT.Meta.XAxisIndex))
        ' Paired axes share one mapping, so points placed with either axis of a pair land in the
        ' same spot.
        SPT.Axis(3).Intercept = SPT.Meta.Intercept(SPT.Meta.XAxisIndex)
        SPT.Axis(3).Slope = SPT.Meta.Slope(SPT.Meta.XAxisIndex)
        SPT.Axis(2).Intercept = SPT.Meta.Intercept(SPT.Meta.XAxisIndex)
        SPT.Axis(2).Slope = SPT.Meta.Slope(SPT.Meta.XAxisIndex)
        SPT.Axis(0).Intercept = SPT.Meta.Intercept(SPT.Meta.YAxisIndex)
        SPT.Axis(0).Slope = SPT.Meta.Slope(SPT.Meta.YAxisIndex)
        SPT.Axis(1).Intercept = SPT.Meta.Intercept(SPT.Meta.YAxisIndex)
        SPT.Axis(1).Slope = SPT.Meta.Slope(SPT.Meta.YAxisIndex)

        If BackgroundW.CancellationPending = True Then
          GoTo RestoreLabels
        End If

        ' Called with part -1 for each axis before the paint loop; the loop then draws individual
        ' parts by code.
        Call AxisHelper.DrawAxisPart(-1, SPT.Axis(0), SPT.Meta, Graph)
        Call AxisHelper.DrawAxisPart(-1, SPT.Axis(1), SPT.Meta, Graph)
        Call AxisHelper.DrawAxisPart(-1, SPT.Axis(2), SPT.Meta, Graph)
        Call AxisHelper.DrawAxisPart(-1, SPT.Axis(3), SPT.Meta, Graph)

        '==============BEGIN CORE=========================================================
        Call PlotFormFactory.FillIndexTable(1, ScatType, PLAO)
        ' PLAO maps each entry of the user's paint order to an element code, so elements are drawn
        ' in that order, with later ones on top. Cancellation is checked before every item.
        For JJ = 0 To SPT.NumPaintListBoxOrder
          If BackgroundW.CancellationPending = True Then
            GoTo RestoreLabels
          End If

          Temp_Int = PLAO(SPT.PaintListBoxOrder(JJ))

          Select Case Temp_Int
            ' The legend is drawn only when ShowLegend is nonzero.
            Case = 48
              If SPT.Legend.ShowLegend <> 0 Then
                Call LegendLayout.DrawScatterLegend(SPT, Graph)
              End If
            ' Tick labels are drawn for each x axis whose Ref is active.
            Case = 5
              If SPT.Axis(2).Ref.Active <> 0 Then
                Call ChartRenderer2.DrawAxisLabels(SPT.Axis(2), Graph, False)
              End If
              If SPT.Axis(3).Ref.Active <> 0 Then
                Call ChartRenderer2.DrawAxisLabels(SPT.Axis(3), Graph, False)
              End If
            ' Axis lines require Line.Active to equal exactly 1, unlike the other flags, which
            ' accept any nonzero value.
            Case = 4
              If SPT.Axis(2).Line.Active = 1 Then
                Call AxisHelper.DrawAxisPart(4, SPT.Axis(2), SPT.Meta, Graph)
              End If
              If SPT.Axis(3).Line.Active = 1 Then
                Call AxisHelper.DrawAxisPart(4, SPT.Axis(3), SPT.Meta, Graph)
              End If
            ' Ticks are drawn for an axis when either its major or minor ticks are active.
            Case = 6
              S_On = False
              If SPT.Axis(2).TickMajor.Active <> 0 Then S_On = True
              If SPT.Axis(2).TickMinor.Active <> 0 Then S_On = True
              If S_On Then Call AxisHelper.DrawAxisPart(6, SPT.Axis(2), SPT.Meta, Graph)
              S_On = False
              If SPT.Axis(3).TickMajor.Active <> 0 Then S_On = True
              If SPT.Axis(3).TickMinor.Active <> 0 Then S_On = True
              If S_On Then Call AxisHelper.DrawAxisPart(6, SPT.Axis(3), SPT.Meta, Graph)
            ' The top axis grid is drawn only when the bottom axis has no active grid, so at most
            ' one x grid appears. Extra lines of kind 3 follow.
            Case = 2
              S_On = False
              If SPT.Axis(2).GridMajor.Active <> 0 Then S_On = True
              If SPT.Axis(2).GridMinor.Active <> 0 Then S_On = True
              If S_On Then Call AxisHelper.DrawAxisPart(2, SPT.Axis(2), SPT.Meta, Graph)
              If Not S_On Then
                If SPT.Axis(3).GridMajor.Active <> 0 Then S_On = True
                If SPT.Axis(3).GridMinor.Active <> 0 Then S_On = True
                If S_On Then Call AxisHelper.DrawAxisPart(2, SPT.Axis(3), SPT.Meta, Graph)
              End If
              Call AxisHelper.DrawExtraLines(3, SPT.Meta, SPT.NumExtraLines, SPT.ExtraLines, _
                SPT.ExtraLineAddEnds, SPT.Axis(0), SPT.Axis(2), Graph)
            ' y-axis counterparts of the x elements above: labels, lines, ticks and grid, with
            ' extra lines of kind 5 after the grid.
            Case = 8
              If SPT.Axis(0).Ref.Active <> 0 Then
                Call ChartRenderer2.DrawAxisLabels(SPT.Axis(0), Graph, False)
              End If
              If SPT.Axis(1).Ref.Active <> 0 Then
                Call ChartRenderer2.DrawAxisLabels(SPT.Axis(1), Graph, False)
              End If
            Case = 7
              If SPT.Axis(0).Line.Active = 1 Then
                Call AxisHelper.DrawAxisPart(7, SPT.Axis(0), SPT.Meta, Graph)
              End If
              If SPT.Axis(1).Line.Active = 1 Then
                Call AxisHelper.DrawAxisPart(7, SPT.Axis(1), SPT.Meta, Graph)
              End If
            Case = 9
              S_On = False
              If SPT.Axis(0).TickMajor.Active <> 0 Then S_On = True
              If SPT.Axis(0).TickMinor.Active <> 0 Then S_On = True
              If S_On Then Call AxisHelper.DrawAxisPart(9, SPT.Axis(0), SPT.Meta, Graph)
              S_On = False
              If SPT.Axis(1).TickMajor.Active <> 0 Then S_On = True
              If SPT.Axis(1).TickMinor.Active <> 0 Then S_On = True
              If S_On Then Call AxisHelper.DrawAxisPart(9, SPT.Axis(1), SPT.Meta, Graph)
            Case = 3
              S_On = False
              If SPT.Axis(0).GridMajor.Active <> 0 Then S_On = True
              If SPT.Axis(0).GridMinor.Active <> 0 Then S_On = True
              If S_On Then Call AxisHelper.DrawAxisPart(3, SPT.Axis(0), SPT.Meta, Graph)
              If Not S_On Then
                If SPT.Axis(1).GridMajor.Active <> 0 Then S_On = True
                If SPT.Axis(1).GridMinor.Active <> 0 Then S_On = True
                If S_On Then Call AxisHelper.DrawAxisPart(3, SPT.Axis(1), SPT.Meta, Graph)
              End If
              Call AxisHelper.DrawExtraLines(5, SPT.Meta, SPT.NumExtraLines, SPT.ExtraLines, _
                SPT.ExtraLineAddEnds, SPT.Axis(0), SPT.Axis(2), Graph)
            ' Reference lines are drawn only when there is at least one.
            Case = 44
              If SPT.NumLines > 0 Then
                Call AxisHelper.DrawActiveLines(False, SPT.NumLines, SPT.Line, SPT.Meta, SPT.Axis(0), SPT.Axis(2), _
                Graph)
              End If
            ' Extra symbols are drawn only when any are referenced.
            Case = 45
              If SPT.ExtraSymbols.NumRefs > 0 Then
                Call PlotRenderer3.DrawExtraScatterSymbols(SPT, Graph)
              End If
            ' Symbol size is a linear map from ZMin..ZMax onto RadiusPctMin..RadiusPctMax. For
            ' example, 20..100 over Z 0..4 gives slope 20 and offset 20, so Z 2 gives 60. A zero Z
            ' span gives slope 0 and offset 100, so every symbol gets size 100.
            Case = 37
              If SPIT.ScatterParms.RadiusVar > 0 Then
                If (SPT.PD.ZMax - SPT.PD.ZMin) = 0 Then
                  ScaleMax = 0 : ScaleMin = 100
                Else
                  ScaleMax = (SPT.Symbols.RadiusPctMax - SPT.Symbols.RadiusPctMin) / (SPT.PD.ZMax - SPT.PD.ZMin)
                  ScaleMin = SPT.Symbols.RadiusPctMin - ScaleMax * SPT.PD.ZMin
                End If
              End If

              ' Symbols outside the current axis ranges are skipped. x is tested against axis 3,
              ' which shares axis 2's range.
              If SPT.Symbols.ShowSymbols = 1 Then
                For iGroup = 1 To SPT.PD.NumGroups
                  With SUB_Group.Runs(0).Entries(iGroup)
                    For I = 1 To .LineCount
                      InRange = True
                      If Not GeometryMath.InFence(.LineBaselines(I), SPT.Axis(3).Ref.Minimum, _
                        SPT.Axis(3).Ref.Maximum) Then
                        InRange = False
                      End If
                      If Not GeometryMath.InFence(.GlyphAdvances(I), SPT.Axis(0).Ref.Minimum, _
                        SPT.Axis(0).Ref.Maximum) Then
                        InRange = False
                      End If
                      If InRange = True Then
                        ' LinearValue applies the axis slope and intercept to turn a data value
                        ' into a page coordinate.
                        SymX = CSng(ChartRenderer2.LinearValue(.LineBaselines(I), .LineBaselines(I), SPT.Axis(2).Intercept, _
                          SPT.Axis(2).Slope))
                        SymY = CSng(ChartRenderer2.LinearValue(.GlyphAdvances(I), .GlyphAdvances(I), SPT.Axis(0).Intercept, _
                          SPT.Axis(0).Slope))
                        ' Points without a radius variable, or with the missing-radius marker, get
                        ' size 100.
                        If SPIT.ScatterParms.RadiusVar > 0 Then
                          If .SpanWidths(I) <> -1.7E+308 Then
                            SymZ = CInt(.SpanWidths(I) * ScaleMax + ScaleMin)
                          Else
                            SymZ = 100
                          End If
                        Else
                          SymZ = 100
                        End If
                        Call AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(iGroup, SPT.Symbols), SymX, SymY, SymZ, Graph)
                        ' A data label is drawn as a second symbol whose shape is set to -1000 and
                        ' whose text is the label. It is shifted right by Radius·PcntSize/50, so
                        ' radius 4 at 100 percent gives 8. Shape -1 gets no shift.
                        If SPIT.ScatterParms.DataLabelVar > 0 Then
                          Sym = AxisHelper.FormatSymbol(iGroup, SPT.Symbols)
                          Shape = Sym.Shape.Value
                          Sym.Shape.Value = -1000
                          Sym.Shape.Text = .LineTexts(I)
                          DataLabelOffset = 1.0F * Sym.Radius * Sym.PcntSize / 50.0F
                          If Shape = -1 Then DataLabelOffset = 0

                          Call AxisHelper.DrawSymbol(Sym, CSng(SymX + DataLabelOffset), SymY, SymZ, Graph)
                        End If
                      End If
                    Next I
                  End With
                Next iGroup
              End If

            ' Data bars, lines and ticks all go through the RenderScatterPlot overload, which
            ' receives the element code and the trimmed Scatter rows; each is drawn only when at
            ' least one of its four slots is active.
            Case = 24
              Active = False
              If SPT.DataBar(0).Active <> 0 Then Active = True
              If SPT.DataBar(1).Active <> 0 Then Active = True
              If SPT.DataBar(2).Active <> 0 Then Active = True
              If SPT.DataBar(3).Active <> 0 Then Active = True

              If Active Then Call RenderScatterPlot(Temp_Int, Scatter, SPT, Graph, BackgroundW)
            Case = 25
              Active = False
              If SPT.DataLine(0).Active <> 0 Then Active = True
              If SPT.DataLine(1).Active <> 0 Then Active = True
              If SPT.DataLine(2).Active <> 0 Then Active = True
              If SPT.DataLine(3).Active <> 0 Then Active = True

              If Active Then Call RenderScatterPlot(Temp_Int, Scatter, SPT, Graph, BackgroundW)
            Case = 26
              Active = False
              If SPT.DataTick(0).Active <> 0 Then Active = True
              If SPT.DataTick(1).Active <> 0 Then Active = True
              If SPT.DataTick(2).Active <> 0 Then Active = True
              If SPT.DataTick(3).Active <> 0 Then Active = True
              If Active Then _
               Call RenderScatterPlot(Temp_Int, Scatter, SPT, Graph, BackgroundW)
            ' Each residual is drawn from (x, observed y) to (x, fitted y); both x ends are equal,
            ' so the segment is vertical.
            Case = 27
              If SPT.ResidLine.Active <> 0 Then
                For iGroup = 1 To SPT.PD.NumGroups
                  If SPT.GroupCount(iGroup) > 0 Then
                    ResidFormat = AxisHelper.ResolveLineFormat(iGroup, SPT.ResidLine.Line, SPT.Symbols)
                    With SUB_Group.Runs(SPT.ResidLine.ID).Entries(iGroup)
                      For Size = 1 To .LineCount
                        X1 = .LineBaselines(Size)
                        X2 = .LineBaselines(Size)
                        Y1 = .GlyphAdvances(Size)
                        Y2 = .GlyphOffsets(Size)
                        Call AxisHelper.DrawQuadraticCurve(X1, X2, Y1, Y2, ResidFormat, SPT.Meta, Graph)
                      Next Size
                    End With
                  End If
                Next iGroup
              End If
            ' The regression line is drawn from its run for each group that has a count.
            Case = 28
              If SPT.RegLine.Active <> 0 Then
                For iGroup = 1 To SPT.PD.NumGroups
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                      Call AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat( _
                        iGroup, SPT.RegLine.Line, SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
              End If
            ' The regression fill reuses the regression line's run, since both share one ID.
            Case = 12
              If SPT.RegFill.Active <> 0 Then
                For iGroup = 1 To SPT.PD.NumGroups
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.RegLine.ID).Entries(iGroup)
                      Call AxisHelper.FillToAxis(SPT.RegFill.FillDirection, .LineCount, .LineBaselines, _
                      .GlyphAdvances, AxisHelper.SelectFillFormat(iGroup, SPT.RegFill, SPT.RegLine.Line, SPT.Symbols), _
                      SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            ' Confidence lines need NoCI 0. The lower and upper edges are drawn as two curves with
            ' the same line format.
            Case = 35
              If (SPT.CLInd.Active And (SPIT.ScatterParms.CurveFit.FPT.NoCI = 0)) <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.CLInd.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.CLInd.ID).Entries(iGroup)
                      Call AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, _
                        AxisHelper.ResolveLineFormat(iGroup, SPT.CLInd.Line, SPT.Symbols), SPT.Meta, Graph)
                      Call AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(iGroup, SPT.CLInd.Line, SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            ' The band is filled between the lower and upper edges. CLIndFill.ID equals CLInd.ID,
            ' so this reads the same run.
            Case = 15
              If (SPT.CLIndFill.Active And (SPIT.ScatterParms.CurveFit.FPT.NoCI = 0)) <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.CLIndFill.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.CLIndFill.ID).Entries(iGroup)
                      Call AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, _
                        .GlyphOffsets, AxisHelper.SelectFillFormat(iGroup, SPT.CLIndFill, SPT.CLInd.Line, _
                        SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            ' Mean lines are drawn from each group's statistics: vertical ones against the bottom
            ' axis, horizontal ones against the left axis, and only for groups with points.
            Case = 38
              If SPT.MeanLineVert.Active <> 0 Then
                For iGroup = 1 To SPT.PD.NumGroups
                  If SPT.GroupCount(iGroup) > 0 Then
                    If GroupStats(iGroup).ColumnCount > 0 Then
                      Call AxisHelper.DrawAxisSegmentLine(0, iGroup, GroupStats(iGroup), SPT.MeanLineVert, SPT.Meta, SPT.Axis(2), SPT.Symbols, Graph)
                    End If
                  End If
                Next iGroup
              End If
            Case = 39
              If SPT.MeanLineHort.Active <> 0 Then
                For iGroup = 1 To SPT.PD.NumGroups
                  If SPT.GroupCount(iGroup) > 0 Then
                    If GroupStats(iGroup).ColumnCount > 0 Then
                      Call AxisHelper.DrawAxisSegmentLine(1, iGroup, GroupStats(iGroup), SPT.MeanLineHort, SPT.Meta, SPT.Axis(0), SPT.Symbols, Graph)
                    End If
                  End If
                Next iGroup
              End If
            ' Loess line and fill both read the loess run; a group emptied by a fit error draws
            ' nothing.
            Case = 41
              If SPT.Loess.Active <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.Loess.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.Loess.ID).Entries(iGroup)
                      Call AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(iGroup, SPT.Loess.Line, SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then GoTo RestoreLabels
              End If
            Case = 18
              If SPT.LoessFill.Active <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.Loess.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.Loess.ID).Entries(iGroup)
                      Call AxisHelper.FillToAxis(SPT.LoessFill.FillDirection, .LineCount, .LineBaselines, _
                        .GlyphAdvances, AxisHelper.SelectFillFormat(iGroup, SPT.LoessFill, SPT.Loess.Line, SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            ' Spline line and fill both read the spline run.
            Case = 43
              If SPT.Spline.Active <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.Spline.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.Spline.ID).Entries(iGroup)
                      Call AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(iGroup, SPT.Spline.Line, _
                        SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            Case = 20
              If SPT.SplineFill.Active <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.Spline.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.Spline.ID).Entries(iGroup)
                      Call AxisHelper.FillToAxis(SPT.SplineFill.FillDirection, .LineCount, .LineBaselines, _
                       .GlyphAdvances, AxisHelper.SelectFillFormat(iGroup, SPT.SplineFill, SPT.Spline.Line, SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            ' Connecting line and fill use the sorted copies built earlier.
            Case = 23
              If SPT.ConnLine.Active <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.ConnLine.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.ConnLine.ID).Entries(iGroup)
                      Call AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(iGroup, SPT.ConnLine.Line, _
                        SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            Case = 11
              If SPT.ConnFill.Active <> 0 Then
                For iGroup = 1 To SUB_Group.Runs(SPT.ConnLine.ID).Level
                  If SPT.GroupCount(iGroup) > 0 Then
                    With SUB_Group.Runs(SPT.ConnLine.ID).Entries(iGroup)
                      Call AxisHelper.FillToAxis(SPT.ConnFill.FillDirection, .LineCount, .LineBaselines, _
                      .GlyphAdvances, AxisHelper.SelectFillFormat(iGroup, SPT.ConnFill, SPT.ConnLine.Line, SPT.Symbols), SPT.Meta, Graph)
                    End With
                  End If
                Next iGroup
                If BackgroundW.CancellationPending = True Then
                  GoTo RestoreLabels
                End If
              End If
            ' Titles 2 and 3 are placed across the horizontal span of the axes, and titles 0 and 1
            ' along the vertical span.
            Case = 0
              Call PlotRenderer3.DrawTextLineOffset(SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.iPlot(0), SPT.Meta.iPlot(1), SPT.Meta.Title1(2), 2, SPT.Labs.Title1(2), Graph)
              Call PlotRenderer3.DrawTextLineOffset(SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.iPlot(0), SPT.Meta.iPlot(1), SPT.Meta.Title2(2), 2, SPT.Labs.Title2(2), Graph)
              Call PlotRenderer3.DrawTextLineOffset(SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.iPlot(0), SPT.Meta.iPlot(1), SPT.Meta.Title1(3), 3, SPT.Labs.Title1(3), Graph)
              Call PlotRenderer3.DrawTextLineOffset(SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.iPlot(0), SPT.Meta.iPlot(1), SPT.Meta.Title2(3), 3, SPT.Labs.Title2(3), Graph)
              Call PlotRenderer3.DrawTextLine(SPT.Meta.Title1(0), SPT.Meta.AxisLoc(2), SPT.Meta.AxisLoc(3), 0, SPT.Labs.Title1(0), Graph)
              Call PlotRenderer3.DrawTextLine(SPT.Meta.Title2(0), SPT.Meta.AxisLoc(2), SPT.Meta.AxisLoc(3), 0, SPT.Labs.Title2(0), Graph)
              Call PlotRenderer3.DrawTextLine(SPT.Meta.Title1(1), SPT.Meta.AxisLoc(2), SPT.Meta.AxisLoc(3), 1, SPT.Labs.Title1(1), Graph)
              Call PlotRenderer3.DrawTextLine(SPT.Meta.Title2(1), SPT.Meta.AxisLoc(2), SPT.Meta.AxisLoc(3), 1, SPT.Labs.Title2(1), Graph)
            ' Axis titles for all four axes, placed at the label positions found by layout.
            Case = 1
              Call PlotRenderer3.DrawTextLineOffset(SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.AxisLabelLoc(2), 2, SPT.Axis(2).Label, Graph)
              Call PlotRenderer3.DrawTextLineOffset(SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.AxisLoc(0), SPT.Meta.AxisLoc(1), SPT.Meta.AxisLabelLoc(3), 3, SPT.Axis(3).Label, Graph)
              Call PlotRenderer3.DrawTextLine(SPT.Meta.AxisLabelLoc(0), SPT.Meta.AxisLoc(2), SPT.Meta.AxisLoc(3), 0, SPT.Axis(0).Label, Graph)
              Call PlotRenderer3.DrawTextLine(SPT.Meta.AxisLabelLoc(1), SPT.Meta.AxisLoc(2), SPT.Meta.AxisLoc(3), 1, SPT.Axis(1).Label, Graph)
            ' Free comments are positioned against the left and top axes.
            Case = 46
              For I = 1 To SPT.Labs.NumComments
                Call AxisHelper.DrawComment(False, SPT.Labs.Comments(I), SPT.Axis(0), SPT.Axis(3), SPT.Meta, Graph)
              Next I
          End Select

        Next JJ
        '==============END CORE===========================================================
      End Using
    End Using

    ' These restore the labels filled before drawing. They are reached when drawing runs through
    ' and after a cancellation.
RestoreLabels:
    ' Reached both by falling out of the Using blocks and by GoTo from inside them. Leaving a
    ' Using block by GoTo still disposes the Graphics and metafile first. Each call undoes one
    ' FillTemplateText above.
    Call PlotRenderer3.RestoreTextLine(SPT.Axis(2).Label)
    Call PlotRenderer3.RestoreTextLine(SPT.Axis(3).Label)
    Call PlotRenderer3.RestoreTextLine(SPT.Axis(0).Label)
    Call PlotRenderer3.RestoreTextLine(SPT.Axis(1).Label)
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title1(2))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title2(2))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title1(3))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title2(3))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title1(0))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title2(0))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title1(1))
    Call PlotRenderer3.RestoreTextLine(SPT.Labs.Title2(1))
    For I = 1 To SPT.Labs.NumComments
      Call PlotRenderer3.RestoreTextLine(SPT.Labs.Comments(I))
    Next I
    Call PlotRenderer3.RestoreTextLine(SPT.Legend.Label)
    Call PlotRenderer3.RestoreTextLine(SPT.Legend.Label2)

  End Sub


End Module
End Namespace
