' Builds a fitted-model report: RenderReport writes each requested text section, then draws the
' plots, calling BuildRawScatter once per predictor column. The shared field DefaultIndex is set
' by RenderReport's loops and read by BuildRawScatter to pick the x variable and slope
' coefficient, so the scatter only makes sense inside that loop. Each scatter holds the observed
' points, grouped by region column, followed by a fitted curve of SelectedIndex evenly spaced
' points. The graph counters and text arrays passed by reference to the builders are then handed
' to AutoReportModule.SyncState.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class CensorSummaryReport

#Region " INTERPRETATION "

  Private Sub BuildRawScatter(ByRef GraphSpot As Integer, ByRef mtxt() As String)
    Dim SP As LegendStructures.SpInParmsType
    Dim Data() As LegendStructures.PlotArrayType

    Seed = 138
    Repeat = 139



    SelectedIndex = PanelObjects(108).V(0)

    ' SelectedIndex becomes the number of fitted-curve points, and it also sets the curve spacing
    ' below.
    SelectedIndex = SpecialFunctions.Add(2, SelectedIndex)
    With SP
      .Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
      .VariableLabels = VarNameMode

      .EditInteractive = PanelObjects(Repeat).V(0)
      .Overlay = 0
      .GroupName = New String(5) {}
      .GroupName(1) = StringTable.ReadString(879361)
      .GroupName(2) = StringTable.ReadString(868317)
      .GroupName(3) = StringTable.ReadString(879390)
      .GroupName(4) = StringTable.ReadString(879417)
      .GroupName(5) = StringTable.ReadString(567592)

      .NumGroups = 5

      .Labels.XVar = Aliases(DefaultIndex + 1)
      .Labels.YVar = Aliases(1)
      .Labels.LabelX = .Labels.XVar
      .Labels.LabelY = .Labels.YVar
      .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
      .Labels.TextLabel1 = ""
      .Labels.TextLabel2 = ""
      .Labels.GroupLabel = StringTable.ReadString(374982)
      .OutMsg = StringTable.ReadString(566654) + .Labels.LabelT
      .Labels.LoadVariableInfo(Values(DefaultIndex + 1).VarNo, 0, 0)
      With PanelObjects(Seed)
        SP.PlotSubType = .PlotSubType
        SP.ShowRadiusPct = .ShowRadiusPct
        SP.ShowAlpha = .ShowAlpha
        SP.ShowNoInt = .ShowNoInt
      End With


      ' Sized for every layer plus every curve point; layers skipped below leave unused slots,
      ' which are trimmed at the end.
      .NumRows = Order + SelectedIndex

    End With

    ' Index 0 is never filled; rows start at 1 because RowCount is incremented before each write.
    Data = New LegendStructures.PlotArrayType(SP.NumRows) {}


    RowCount = 0
    ' The min and max start at opposite extremes so the first plotted X replaces both.
    LinePlotParams.XMax = -1.7E+308
    LinePlotParams.XMin = 1.7E+308

    For Layer = 1 To Order

      ' A coefficient at the -1.7E+308 sentinel, or a negative column, excludes the layer from the
      ' plot.
      If CensorRegions(Layer).Column >= 0 And Coefficients(Layer) > -1.7E+308 Then


        RowCount = RowCount + 1

        With Data(RowCount)
          .Text = Layer.ToString

          .W = 1.0#
          .F = CensorRegions(Layer).Value8
          ' Region column 0 maps to group 1; group 5 is reserved for the fitted curve.
          .Group = CInt(CensorRegions(Layer).Column + 1)

          If DefaultIndex = 1 And Version = 1 Then
            .X = Estimates(Layer)
          Else
            .X = Grid(DefaultIndex + 1, Layer)
          End If

          If (.X < LinePlotParams.XMin) Then LinePlotParams.XMin = .X
          If (.X > LinePlotParams.XMax) Then LinePlotParams.XMax = .X
          .Y = Coefficients(Layer)
        End With

      End If

    Next

    ' Intensity is the step between curve points, and Offset starts one step below XMin so the
    ' first increment lands on XMin. Example: XMin 0, XMax 10 and 6 points give a step of 2 and X
    ' values 0, 2, 4, 6, 8, 10.
    Intensity = (LinePlotParams.XMax - LinePlotParams.XMin) / (SelectedIndex - 1)
    Offset = LinePlotParams.XMin - Intensity
    ' Weight is the intercept plus each other predictor's coefficient times its average, so the
    ' curve varies only the current column.
    Weight = CensorRegion.B(1)

    For ColumnCount = 1 To Capacity
      If ColumnCount <> DefaultIndex Then
        If ColumnCount = 1 And Version = 1 Then
          ' Column 1 under Version 1 goes through the log-ratio transform, matching how its X
          ' values are taken from Estimates above.
          Weight = Weight + CensorRegion.B(ColumnCount + 1) * CensoredLikelihood.ComputeLogRatio(CensorRegion.Ave(ColumnCount + 1), CensorRegion.StressA, CensorRegion.StressB, CensorRegion.LogFlag)
        Else
          Weight = Weight + CensorRegion.B(ColumnCount + 1) * CensorRegion.Ave(ColumnCount + 1)
        End If
      End If
    Next

    For Layer = 1 To SelectedIndex
      RowCount = RowCount + 1
      Offset = Offset + Intensity
      If DefaultIndex = 1 And Version = 1 Then
        Rotation = Weight + CensorRegion.B(DefaultIndex + 1) * CensoredLikelihood.ComputeLogRatio(Offset, CensorRegion.StressA, CensorRegion.StressB, CensorRegion.LogFlag)
      Else
        Rotation = Weight + CensorRegion.B(DefaultIndex + 1) * Offset
      End If

      ' Maps the linear predictor back to the response scale. Distributions 4, 6 and 8 are
      ' exponentiated only below 300, and larger values stay as they are. Distribution 2 is always
      ' exponentiated, distribution 1 uses a power of 10, and any other code is left linear.
      Select Case CensorRegion.distribution
        Case 4, 6, 8
          If (Rotation < 300) Then Rotation = Exp(Rotation)
        Case 2
          Rotation = Exp(Rotation)
        Case 1
          Rotation = 10 ^ Rotation
      End Select

      With Data(RowCount)
        .Text = RowCount.ToString
        .W = 1.0#
        .F = 1.0#
        .Group = 5
        .X = Offset
        .Y = Rotation
      End With


    Next

    ChartHelpers.PollForCancel()

    ' The fitted line alone takes SelectedIndex rows, so a larger count means at least one
    ' observation was plotted and the range above is real.
    If (RowCount > SelectedIndex) Then
      ' Shrinks the row count to the rows actually written, so empty slots from skipped layers are
      ' not drawn.
      SP.NumRows = RowCount

      PlotRenderer3.ShowScatterPlotDialog(SP, Data, GraphSpot, mtxt, PanelObjects(Seed).V(0), _panelForm)
    End If
  End Sub

#End Region

#Region " TEMPLATES "

Private Sub RenderReport()

    GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(33))
    ' Only the summary flag is read from the panel here; the other section flags are used as
    ' already set.
    SummaryWanted = PanelObjects(66).V(0)
    ChartHelpers.PollForCancel()
    If SummaryWanted Then
      ' Each section first records its number in the section list and then writes its own content.
      AutoReportModule.WriteSectionList(88, 88, Priority, Sections)
      WriteSummary()
    End If
    If ResultsWanted Then
      AutoReportModule.WriteSectionList(2, 2, Priority, Sections)
      RenderResults()
    End If
    If PrintTableWanted Then
      AutoReportModule.WriteSectionList(87, 87, Priority, Sections)
      BuildPrintTable()
    End If
    If ResultTableWanted Then
      AutoReportModule.WriteSectionList(71, 71, Priority, Sections)
      ComputeResults()
    End If
    If ConfidenceReportWanted Then
      AutoReportModule.WriteSectionList(69, 69, Priority, Sections)
      WriteConfidenceIntervalReport()
    End If
    If ParameterReportWanted Then
      AutoReportModule.WriteSectionList(17, 17, Priority, Sections)
      WriteParameterReport()
    End If
    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(46))

    If PercentilePlotWanted Then BuildPercentilePlot(Slot, Names)
    ' Setting DefaultIndex is what makes each scatter call plot a different predictor column.
    For DefaultIndex = 1 To Capacity
      If RawScatterWanted Then BuildRawScatter(Index, Notes)
      If TransformedScatterWanted Then BuildTransformedScatter(Index, Notes)
    Next DefaultIndex
    ' A separate loop places all stress plots after every scatter plot.
    For DefaultIndex = 1 To Capacity
      If StressPlotWanted Then BuildStressPlot(Stride, Tags)
    Next DefaultIndex

    ' A graph counter above zero sends that plot group's collected text to SyncState. Percentile
    ' plots use picture size flag 1, and the other groups use 0.
    If Slot > 0 Then
      HeSettings.PictureSizeFlag = 1
      HeSettings.FirstSectionTitle = 1
      AutoReportModule.SyncState(Slot, StringTable.ReadString(1405234), 36, 84, 3, Names, Priority,
                                 Headers, _rulers, Sections, HeSettings)
    End If
    If Index > 0 Then
      HeSettings.PictureSizeFlag = 0
      HeSettings.FirstSectionTitle = 1
      AutoReportModule.SyncState(Index, StringTable.ReadString(1276927), 36, 84, 3, Notes, Priority,
                                 Headers, _rulers, Sections, HeSettings)
    End If
    If Stride > 0 Then
      HeSettings.PictureSizeFlag = 0
      HeSettings.FirstSectionTitle = 1
      AutoReportModule.SyncState(Stride, StringTable.ReadString(1277011), 36, 84, 3, Tags, Priority,
                                 Headers, _rulers, Sections, HeSettings)
    End If

  End Sub

#End Region
End Class
End Namespace
