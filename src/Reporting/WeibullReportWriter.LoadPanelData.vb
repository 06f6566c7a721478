' Loads Weibull analysis data into the report writer's shared fields, then builds per-group
' survival grids and scatter-plot dialogs from them. LoadPanelData hands the writer's arrays,
' labels and parameters to WeibullCalculator.LoadWeibullData and parses the interval text from
' panel object 11. InitializeCensorTimes and ComputeSurvivalGrid then work from Dataset, DataRows
' and Parms. The two plotting methods take no group or item argument; they read GroupIndex,
' ItemCount, TimeIndexes, SeriesIndexes and the row X/Y arrays, which must already hold the wanted
' values.
Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

   Private Sub LoadPanelData()
      ' ReDim without Preserve clears the cache on each load; it has indexes 0 through
      ' Dataset.ShowPlot.
      ReDim _cachedValues(Dataset.ShowPlot)
      WeibullCalculator.LoadWeibullData(Dataset, _
                                        _groupNames, _
                                        _factors, _
                                        _values, _
                                        Labels, _
                                        CellValues, _
                                        Parms, _
                                        DataRows, _
                                        _cachedValues, _
                                        ReportTitle, _
                                        Panel)
      ' A non-empty ReportTitle after the load ends the method here, skipping the cancel poll and
      ' the interval parsing.
      If Len(ReportTitle) > 0 Then Exit Sub
      ChartHelpers.PollForCancel()
      ' A blank or whitespace-only interval entry is replaced by a default text from the string
      ' table, so the parser always receives some text.
      If Len(Trim(PanelObjects(11).V(0))) = 0 Then PanelObjects(11).V(0) = StringTable.ReadString(639644)
      With PanelObjects(11)
         ' Dataset.Estimates(Dataset.Iterations), passed here, is used later in
         ' ComputeSurvivalGrid as the floor for the extended grid limit.
         SpecParser.ParseIntervals(.V(0), Dataset.Scale3, Dataset.Iterations, Dataset.Estimates)
      End With
   End Sub

   Private Sub InitializeCensorTimes()
      ' Rows are groups and columns are prediction lines; only indexes 1 to LastRow and 1 to
      ' DegreesOfFreedom are filled, so row 0, column 0 and the extra last column stay zero.
      ReDim _groupTimes(Dataset.LastRow, Dataset.DegreesOfFreedom + 1)
      For GroupIndex = 1 To Dataset.LastRow
         For LineIndex = 1 To Dataset.DegreesOfFreedom
            ' This value, near the most negative Double, marks a group and line for which no
            ' censored time was found.
            _groupTimes(GroupIndex, LineIndex) = -1.7E+308
         Next
      Next
      ' Rows are walked from last to first, so a later write overwrites an earlier one. Each slot
      ' ends up holding the time of the lowest-numbered censored row in that group whose first
      ' survival limit is below the line's prediction.
      For SurvivorIndex = Dataset.RowCount To 1 Step -1
         With DataRows(SurvivorIndex)
            If .Censor Then
               For LineIndex = 1 To Dataset.DegreesOfFreedom
                  If .SurvivalCL(1).Value < Dataset.Predictions(LineIndex) Then
                     _groupTimes(.GroupNum, LineIndex) = .Time
                  End If
               Next
            End If
         End With
      Next
   End Sub

   Private Sub ComputeSurvivalGrid()
      Dim CL As Double
      With Panel
         StyleMapper.AppendLine(.RichTextBox_Notes, Labels(54))
      End With
      ' Slot 0 of each grid holds the time value; slots 1 to 3 are filled by the calculator
      ' routines for the same group and point.
      ReDim _confidenceGrid(3, Dataset.LastRow, Parms.NumSurvivors)
      ReDim LowerGrid(3, Dataset.LastRow, Parms.NumSurvivors)
      ' 7/5/02 changed for upper bound
      If _pageWidth Then ReDim ConfidenceGrid(3, Dataset.LastRow, Parms.NumSurvivors)
      ' For example, an UpperBound of 0.05 gives CL = 0.975, splitting the bound equally between
      ' both tails.
      CL = 1.0# - Dataset.UpperBound / 2
      ConfidenceZ = DistributionFunctions.NormalQuantile(CL)
      _skewValue = SpecialFunctions.ToDouble2(PanelObjects(139).V(0))
      ' 5/15/19 = fix input for extended grid number
      If _skewValue < Dataset.Estimates(Dataset.Iterations) Then _skewValue = Dataset.Estimates(Dataset.Iterations)

      ScaleSum = 0
      For GroupIndex = 1 To Dataset.LastRow 'group
         ChartHelpers.PollForCancel()
         With Dataset.Groups(GroupIndex)
            _rightMargin = Parms.NumSurvivors - 1.0#
            ' _rightMargin is the number of steps between grid points; clamping it to 1 keeps the
            ' step division below from dividing by zero when there is one point or none.
            If _rightMargin <= 0 Then _rightMargin = 1
            If _skewValue > 0 Then
               ' A positive limit gives every group the same time range; otherwise each group uses
               ' its own TMax.
               TimeMax = _skewValue
            Else
               TimeMax = .TMax
            End If


            _meanLimit = TimeMax / _rightMargin
            ' Starting one step below zero makes the first point 0 and the last TimeMax. For
            ' example, TimeMax 100 with NumSurvivors 5 gives a step of 25 and points 0, 25, 50,
            ' 75, 100.
            CurrentValue = -_meanLimit
            For SurvivorIndex = 1 To Parms.NumSurvivors
               CurrentValue = CurrentValue + _meanLimit
               ' A negative TimeMax gives a negative step; those points are clamped to zero.
               If CurrentValue < 0 Then CurrentValue = 0 '5/6/14
               _confidenceGrid(0, GroupIndex, SurvivorIndex) = CurrentValue
               LowerGrid(0, GroupIndex, SurvivorIndex) = CurrentValue
               ' 7/5/02 changed for upper bound
               If _pageWidth Then ' set X range
                  ConfidenceGrid(0, GroupIndex, SurvivorIndex) = CurrentValue
               End If
               ' Groups whose scale is effectively zero keep slots 1 to 3 at the zero left by
               ' ReDim.
               If Math.Abs(.wMLE.Scale.Value) > 1.0E-30 Then
                  ' Skip the calculation if the scale is zero (this affects only one
                  ' stratum in special cases)
                  LinearPredictor = CurrentValue - .wMLE.Threshold.Value
                  WeibullCalculator.ComputeStandardErrorBounds(1.0#, LinearPredictor, Dataset.Rank8, Dataset.FirstRow, .wMLE.M, _
                  .wMLE.B(1, 1), .wMLE.B(1, 2), .wMLE.Vc, ConfidenceZ, _
                  _confidenceGrid(1, GroupIndex, SurvivorIndex), _confidenceGrid(2, GroupIndex, SurvivorIndex), _confidenceGrid(3, GroupIndex, SurvivorIndex))

                  ' ScaleSum is reset once before the group loop and passed to every call, not
                  ' cleared per group.
                  WeibullCalculator.ComputeIntervalBounds(LinearPredictor, Dataset.Rank8, Dataset.FirstRow, .wMLE.M, .wMLE.B(1, 1), .wMLE.B(1, 2), .wMLE.Vc, ConfidenceZ, LowerGrid(1, GroupIndex, SurvivorIndex), LowerGrid(2, GroupIndex, SurvivorIndex), LowerGrid(3, GroupIndex, SurvivorIndex), ScaleSum)
                  If _pageWidth Then
                     ' 7/5/02 changed for upper bound
                     WeibullCalculator.ComputeConfidenceLimits(CurrentValue, ConfidenceZ, Dataset, _
                     ConfidenceGrid(1, GroupIndex, SurvivorIndex), _
                     ConfidenceGrid(2, GroupIndex, SurvivorIndex), _
                     ConfidenceGrid(3, GroupIndex, SurvivorIndex))
                  End If
               End If 'scale not 0
            Next
         End With
      Next 'group
   End Sub

   ''' <summary>
   ''' Runs for the group in GroupIndex only, and only when that group has more than two
   ''' observations.
   ''' </summary>
   Private Sub RunScatterPlot(ByRef PSPchart As Integer, ByRef Xname() As String) 'ind vars for vs id option
      If Dataset.Groups(GroupIndex).N > 2 Then ' groups
         ' Panel object 78 supplies the plot subtype and display options and is also passed to the
         ' dialog.
         Dim SPIvpSe As Integer = 78
         Dim Cparms As LegendStructures.SpInParmsType
         Cparms.IndPlots = 1
         Cparms.EditInteractive = PanelObjects(79).V(0)
         Cparms.VariableLabels = _variableLabelIndex
         Cparms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
         Cparms.Overlay = 0 ' 08/02/2006 had to turn off, caused Y label not to show up
         Cparms.PlotSubType = PanelObjects(SPIvpSe).PlotSubType ' 08/02/2006
         Cparms.ShowRadiusPct = PanelObjects(SPIvpSe).ShowRadiusPct
         Cparms.ShowNoInt = PanelObjects(SPIvpSe).ShowNoInt
         Cparms.ShowAlpha = PanelObjects(SPIvpSe).ShowAlpha
         Cparms.NumGroups = Dataset.LastRow
         ReDim Cparms.GroupName(Cparms.NumGroups)
         For SurvivorIndex = 1 To Cparms.NumGroups
            Cparms.GroupName(SurvivorIndex) = _groupNames(SurvivorIndex)
         Next
         Cparms.NumRows = Dataset.Groups(GroupIndex).N
         Cparms.Labels.LabelX = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(1050971)
         Cparms.Labels.LabelY = WeibullCalculator.BuildAnalysisMessage(Dataset)
         Cparms.Labels.XVar = Cparms.Labels.LabelX
         Cparms.Labels.YVar = Cparms.Labels.LabelY
         Cparms.Labels.LabelT = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(1050990)
         Cparms.Labels.TextLabel2 = ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex)
         Cparms.Labels.TextLabel1 = "" ' to replace Graph into Group 1 of
         Cparms.Labels.GroupLabel = ShapeLabels(Dataset.Order)
         Cparms.Labels.LoadVariableInfo(0, _values(1).VarNo, 0)
         Dim P3Params(Dataset.Groups(GroupIndex).N) As LegendStructures.PlotArrayType
         RecordCount = 0
         ' Only entries whose series index equals Dataset.ColumnCount are kept, packed from index
         ' 1 upward in RecordCount.
         For SurvivorIndex = 1 To TimeIndexes(ItemCount)
            If SeriesIndexes(SurvivorIndex) = Dataset.ColumnCount Then
               RecordCount = RecordCount + 1
               With P3Params(RecordCount)
                  ' The label is the entry's position in the scanned list, not its packed
                  ' position, so each point can be traced back to its source entry.
                  .Text = SurvivorIndex.ToString  ' 06/22/2020
                  .W = 1.0#
                  .F = TimeValues(SurvivorIndex) ' 02/20/2020
                  .X = _rowXValues(ItemCount, SurvivorIndex)
                  .Y = _rowYValues(ItemCount, SurvivorIndex)
                  .Group = SeriesIndexes(SurvivorIndex)
               End With
            End If
         Next
         If RecordCount > 0 Then ' changed from 2 09/11/2000
            ' NumRows is replaced by the number of entries actually kept before the dialog is
            ' shown.
            Cparms.NumRows = RecordCount
            PlotRenderer3.ShowScatterPlotDialog(Cparms, P3Params, PSPchart, Xname, PanelObjects(78).V(0), _
            Panel)
         End If
      End If
   End Sub

   ''' <summary>
   ''' Pooled version of RunScatterPlot: every entry up to TimeIndexes(ItemCount) is plotted, with
   ''' its series index as the group, instead of filtering by series.
   ''' </summary>
   Private Sub PlotSurvivalPooled(ByRef PSPchart As Integer, ByRef Xname() As String)
      ' Needs more than two points; otherwise no dialog is built.
      If TimeIndexes(ItemCount) > 2 Then
         Dim plts As Integer = 78
         Dim Cparms As LegendStructures.SpInParmsType
         Cparms.EditInteractive = PanelObjects(79).V(0)
         Cparms.VariableLabels = _variableLabelIndex
         Cparms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
         Cparms.Overlay = 0 ' 08/02/2006 had to turn off, caused Y label not to show up
         Cparms.PlotSubType = PanelObjects(plts).PlotSubType ' 08/02/2006
         Cparms.ShowRadiusPct = PanelObjects(plts).ShowRadiusPct
         Cparms.ShowNoInt = PanelObjects(plts).ShowNoInt
         Cparms.ShowAlpha = PanelObjects(plts).ShowAlpha
         Cparms.NumGroups = Dataset.LastRow
         ReDim Cparms.GroupName(Cparms.NumGroups)
         For SurvivorIndex = 1 To Cparms.NumGroups
            Cparms.GroupName(SurvivorIndex) = _groupNames(SurvivorIndex)
         Next
         ' Set from RowCount first, then replaced by the point count before the dialog is shown.
         Cparms.NumRows = Dataset.RowCount
         ' Axis titles are built from ItemCount here, whereas RunScatterPlot builds them from
         ' Dataset.FirstRow.
         Cparms.Labels.LabelX = WeibullCalculator.GetDistributionName(ItemCount) & StringTable.ReadString(1050971)
         Cparms.Labels.LabelY = WeibullCalculator.BuildAnalysisMessage(Dataset)
         Cparms.Labels.XVar = Cparms.Labels.LabelX
         Cparms.Labels.YVar = Cparms.Labels.LabelY
         Cparms.Labels.LabelT = WeibullCalculator.GetDistributionName(ItemCount) & StringTable.ReadString(1050990)
         Cparms.Labels.TextLabel2 = ""
         Cparms.Labels.TextLabel1 = "" ' to replace Graph into Group 1 of
         Cparms.Labels.GroupLabel = ShapeLabels(Dataset.Order)
         Cparms.Labels.LoadVariableInfo(0, _values(1).VarNo, 0)
         Dim P3Params(TimeIndexes(ItemCount)) As LegendStructures.PlotArrayType
         For SurvivorIndex = 1 To TimeIndexes(ItemCount)
            With P3Params(SurvivorIndex)
               .Text = SurvivorIndex.ToString  ' 06/22/2020
               .W = 1.0#
               .F = TimeValues(SurvivorIndex) ' 02/20/2020
               .X = _rowXValues(ItemCount, SurvivorIndex)
               .Y = _rowYValues(ItemCount, SurvivorIndex)
               .Group = SeriesIndexes(SurvivorIndex)
            End With
         Next
         If TimeIndexes(ItemCount) > 0 Then
            Cparms.NumRows = TimeIndexes(ItemCount)
            PlotRenderer3.ShowScatterPlotDialog(Cparms, P3Params, PSPchart, Xname, PanelObjects(78).V(0), _
            Panel)
         End If
      End If
   End Sub

End Class
End Namespace
