' Draws the fitted stress-versus-response percentile plot and writes the per-observation residual
' report for a censored regression fit held in CensorRegion (coefficients B, scale S, distribution
' code). The distribution code selects the standard quantile or CDF (extreme value for 4, 5 and 8,
' normal for 1, 2 and 3, logistic for 6 and 7) and whether the response is used raw, logged or
' log-logged. BuildPercentilePlot evaluates each percentile line at evenly spaced stress levels
' and passes the points to the scatter-plot dialog. SetPlotTitles fills the HeSettings title
' lines, and WriteParameterReport writes two header rows followed by one residual row per
' observation. The methods reuse class-level scratch fields such as Layer, Rotation and Extras, so
' each one overwrites what the others left there.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class CensorSummaryReport


    Private Sub BuildPercentilePlot(ByRef plotIndex As Integer, ByRef plotNames() As String)

        'Stress Plot

        If Version < 1 Then Exit Sub

        ' Seed is the panel object whose plot sub-type, radius, alpha and interval flags are
        ' copied to PT, and whose value is passed to the dialog.
        Seed = 134
        SelectedIndex = CInt(PanelObjects(17).V(0))
        ' At least two stress levels are needed because the step below divides by SelectedIndex -
        ' 1.
        If SelectedIndex < 2 Then SelectedIndex = 2

        Dim PT As LegendStructures.SpInParmsType

        PT.NumGroups = CensorRegion.NumPercentiles
        ' Only the first 100 percentiles are plotted; the row cap below then abandons the plot if,
        ' for example, 100 groups at 601 stress levels would give 60100 points.
        If PT.NumGroups > 100 Then PT.NumGroups = 100
        PT.NumRows = SelectedIndex * PT.NumGroups
        If PT.NumRows > 60000 Then Exit Sub

        PT.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        PT.VariableLabels = VarNameMode
        PT.EditInteractive = PanelObjects(135).V(0)
        PT.Overlay = 0

        ReDim PT.GroupName(PT.NumGroups)
        For SeriesIndex = 1 To PT.NumGroups
            ' Group labels are percentages, so a percentile of 0.1 is labelled "10".
            PT.GroupName(SeriesIndex) = Trim(CStr(CensorRegion.Percentiles(SeriesIndex) * 100.0))
        Next SeriesIndex


        PT.Labels.XVar = Aliases(2)
        PT.Labels.YVar = Aliases(1)
        PT.Labels.LabelX = PT.Labels.XVar
        PT.Labels.LabelY = PT.Labels.YVar
        PT.Labels.LabelT = PT.Labels.LabelY + " vs. " + PT.Labels.LabelX
        PT.Labels.TextLabel1 = ""
        PT.Labels.TextLabel2 = ""

        PT.Labels.GroupLabel = "Percentile"
        PT.OutMsg = "Stress Plot for Case " + RightIndex.ToString
        PT.Labels.LoadVariableInfo(CensorRegion.StressVar, 0, 0)

        PT.PlotSubType = PanelObjects(Seed).PlotSubType
        PT.ShowRadiusPct = PanelObjects(Seed).ShowRadiusPct
        PT.ShowAlpha = PanelObjects(Seed).ShowAlpha
        PT.ShowNoInt = PanelObjects(Seed).ShowNoInt

        Dim P(PT.NumRows) As LegendStructures.PlotArrayType
        ' Lower is filled for every percentile, even beyond the 100-group cap, and holds the
        ' standard-distribution quantile that gets scaled by S in the predictor.
        ReDim Lower(CensorRegion.NumPercentiles)

        For SeriesIndex = 1 To CensorRegion.NumPercentiles
            Select Case CensorRegion.distribution
                Case is = 4, 5, 8
                    Lower(SeriesIndex) = DistributionFunctions.ExtremeValueQuantile(
                    CensorRegion.Percentiles(SeriesIndex))

                Case is = 1, 2, 3
                    Lower(SeriesIndex) = DistributionFunctions.NormalQuantile(
                    CensorRegion.Percentiles(SeriesIndex))

                Case is = 6, 7
                    Lower(SeriesIndex) = DistributionFunctions.Logit(
                    CensorRegion.Percentiles(SeriesIndex))
            End Select
        Next SeriesIndex

        ' With MinStress 100, MaxStress 200 and five levels the step is 25, giving stresses 100,
        ' 125, 150, 175 and 200.
        Intensity = (CensorRegion.MaxStress - CensorRegion.MinStress) / (SelectedIndex - 1)
        Layer = 0

        For SeriesIndex = 1 To PT.NumGroups

            ' Starting one step below MinStress makes the first increment land exactly on
            ' MinStress.
            Offset = CensorRegion.MinStress - Intensity

            For RightIndex = 1 To SelectedIndex

                Offset = Offset + Intensity
                ' The stress is first transformed by ComputeLogRatio, then combined with the
                ' intercept, its slope and the percentile's quantile times the scale.
                Rotation = CensoredLikelihood.ComputeLogRatio(
                Offset, CensorRegion.StressA, CensorRegion.StressB, CensorRegion.LogFlag)
        'The stress level
                Rotation = CensorRegion.B(1) + CensorRegion.B(2) * Rotation + Lower(SeriesIndex) * CensorRegion.S

                ' Any remaining covariates are held at their averages; Ave is indexed one below
                ' the coefficient index.
                For ColumnCount = 3 To CensorRegion.Nx1
                    Rotation = Rotation + CensorRegion.B(ColumnCount) *
                    CensorRegion.Ave(ColumnCount - 1)
                Next ColumnCount

                Select Case CensorRegion.distribution
                    Case is = 4, 6, 8
                        ' Magnitudes of 300 or more are not exponentiated, to avoid overflow; for
                        ' codes 4, 6 and 8 they plot as zero instead.
                        If Math.Abs(Rotation) < 300 Then
                            Rotation = Math.Exp(Rotation)
                        Else
                            Rotation = 0
                        End If

                    Case is = 1
                        ' For codes 1 and 2 an out-of-range value is left on the transformed
                        ' scale; codes 3, 5 and 7 are never transformed back.
                        If Math.Abs(Rotation) < 300 Then _
                             Rotation = 10 ^ Rotation

                    Case is = 2
                        If Math.Abs(Rotation) < 300 Then _
                             Rotation = Math.Exp(Rotation)
                End Select

                ' Layer counts points across all groups, so it ends at NumGroups times
                ' SelectedIndex and becomes the row count passed to the dialog.
                Layer = Layer + 1
                P(Layer).Text = Layer.ToString
                P(Layer).W = 1
                P(Layer).F = 1
                P(Layer).Group = SeriesIndex
                P(Layer).Y = Rotation
                P(Layer).X = Offset
            Next RightIndex
        Next SeriesIndex

        ChartHelpers.PollForCancel()

        ' The dialog is opened only when at least one point was produced.
        If Layer > 0 Then
            PT.NumRows = Layer
            Call PlotRenderer3.ShowScatterPlotDialog(
            PT, P, plotIndex, plotNames, PanelObjects(Seed).V(0), _panelForm)
        End If

    End Sub


    Private Sub SetPlotTitles()

        'Stress Report Titles

        Select Case CensorRegion.distribution
            Case is = 1
                ' The title header is chosen by the distribution code; a code outside 1 to 8
                ' leaves the previous title in place.
                HeSettings.Ptt.Title = Headers(22)
            Case is = 2
                HeSettings.Ptt.Title = Headers(23)
            Case is = 3
                HeSettings.Ptt.Title = Headers(24)
            Case is = 4
                HeSettings.Ptt.Title = Headers(25)
            Case is = 5
                HeSettings.Ptt.Title = Headers(26)
            Case is = 6
                HeSettings.Ptt.Title = Headers(27)
            Case is = 7
                HeSettings.Ptt.Title = Headers(28)
            Case is = 8
                HeSettings.Ptt.Title = Headers(1)
        End Select

        HeSettings.Ptt.Line1a = Headers(57)
        ' The response label shows the scale the model works on, matching the transformations used
        ' in WriteParameterReport.
        Select Case CensorRegion.distribution
            Case is = 3, 5, 7
                HeSettings.Ptt.Line1b = Aliases(1)
            Case is = 2, 4, 6, 8
                HeSettings.Ptt.Line1b = "Log(" + Aliases(1) + ")"
            Case is = 1
                HeSettings.Ptt.Line1b = "Log[Log(" + Aliases(1) + ")"
            Case Else
                HeSettings.Ptt.Line1b = Aliases(1)
        End Select

        ' The second title line is added only when Height is positive and takes its label from
        ' Aliases(Width).
        If Height > 0 Then
            HeSettings.Ptt.Line2a = Headers(56)
            HeSettings.Ptt.Line2b = Aliases(Width)
        End If

        ' The subtitle line is added only when a non-empty subtitle was given.
        If LinePlotParams.ReportSubTitle > "" Then
            HeSettings.Ptt.Line4a = Headers(55)       'Subtitle
            HeSettings.Ptt.Line4b = LinePlotParams.ReportSubTitle
        End If
    End Sub


    Private Sub WriteParameterReport()

        With _panelForm
            StyleMapper.AppendLine(
            .RichTextBox_Notes, Headers(17))
        End With

        AutoReportModule.SetReportTitleOnly(
        Headers(17), 0, HeSettings)
        AutoReportModule.ApplyRulerJustifications(
        _rulers(10), HeSettings)

        ' XLabel names the response scale for both transformed columns in the second header row,
        ' and is reused below as a row label.
        Select Case CensorRegion.distribution
            Case is = 3, 5, 7
                XLabel = StringTable.ReadString(306726)        'value
            Case is = 2, 4, 6, 8
                XLabel = StringTable.ReadString(1277098)       'log(value)
            Case is = 1
                XLabel = StringTable.ReadString(1277109)       'log(log(value))
            Case Else
                XLabel = StringTable.ReadString(306726)        'value
        End Select

        ' The two Invoke calls write seven-column header rows; their column order matches the
        ' value order passed to AppendValues.
        AutoReportModule.Invoke(
        "", 0,
        StringTable.ReadString(1113488), 0,
        "", 0,
        StringTable.ReadString(567592), 0,
        StringTable.ReadString(1113765), 0,
        StringTable.ReadString(853738), 0,
        StringTable.ReadString(989468), 0,
        HeSettings)

        AutoReportModule.Invoke(
        StringTable.ReadString(525881), 0,
        Aliases(1), 0,
        XLabel, 0,
        XLabel, 0,
        StringTable.ReadString(58383), 0,
        StringTable.ReadString(58383), 0,
        StringTable.ReadString(58383), 0,
        HeSettings)

        ReDim Upper(Limit)

        ' Each of the Order observations becomes one report row, using its column of Grid as the
        ' covariate values.
        For Layer = 1 To Order

            'Compute X*B
            Threshold = 0
            ' Threshold is the fitted location for this observation, the sum of each coefficient
            ' times the matching Grid entry.
            For PointCount = 1 To CensorRegion.Nx1
                Threshold = Threshold +
                CensorRegion.B(PointCount) * Grid(
                PointCount, Layer)
            Next

            ' Extras is redimensioned for every row so that values from the previous observation
            ' never carry into cells left empty here.
            ReDim Extras(7)

            XLabel = Trim(CensorRegions(Layer).Label)
            ' A suffix is added to the label for censor types 0, 2 and 3; any other type keeps the
            ' plain label.
            Select Case CensorRegions(Layer).CensorType
                Case 0
                    XLabel = XLabel + StringTable.ReadString(306720)
                Case 2
                    XLabel = XLabel + StringTable.ReadString(306717)
                Case 3
                    XLabel = XLabel + StringTable.ReadString(424381)
            End Select
            Extras(1) = XLabel
            Extras(2) = ListSamples.FormatNumberValue(Coefficients(Layer), Suffix)

            Extras(3) = Threshold

            ' A value equal to this sentinel gets only its label, formatted value and fitted
            ' value; all residual columns stay empty.
            If Coefficients(Layer) <> -1.7E+308 Then
                Select Case CensorRegion.distribution
                    Case is = 4, 6, 8
                        ' For log-scale codes, a non-positive value leaves the transformed column
                        ' empty, and the residual computed from it is then dropped by the check
                        ' below.
                        If Coefficients(Layer) > 0 Then _
                           Extras(4) = Math.Log(Coefficients(Layer))
                        BarGap = Math.Log(Coefficients(Layer)) -
                        Threshold

                    Case is = 1
                        If Coefficients(Layer) > 0 Then _
                           Extras(4) = SpecialFunctions.LogLog(Coefficients(Layer))
                        BarGap = SpecialFunctions.LogLog(Coefficients(Layer)) -
                        Threshold

                    Case is = 2
                        If Coefficients(Layer) > 0 Then _
                           Extras(4) = Math.Log(Coefficients(Layer))
                        BarGap = Math.Log(Coefficients(Layer)) -
                        Threshold

                    Case is = 3, 5, 7
                        Extras(4) = Coefficients(Layer)
                        BarGap = Coefficients(Layer) -
                        Threshold
                End Select

                ' The raw residual is the transformed value minus the fitted value; the
                ' standardized residual divides it by S and needs S greater than zero.
                If Extras(4) IsNot Nothing Then Extras(5) = BarGap
                If CensorRegion.S > 0 AndAlso Extras(4) IsNot Nothing Then
                    BarWidth = BarGap / CensorRegion.S
                    Extras(6) = BarWidth

                    Select Case CensorRegion.distribution
                        Case is = 4, 5, 8
                            RangeEnd = DistributionFunctions.GumbelCdf(
                            BarWidth)
                            ' The last column is -log(1 - F(z)) for the standardized residual z;
                            ' it is skipped when F rounds to 1, to avoid the log of zero.
                            If RangeEnd < 1 Then _
                            Extras(7) = -Math.Log(1 - RangeEnd)

                        Case is = 6, 7
                            RangeEnd = DistributionFunctions.LogisticCdf(
                            BarWidth)
                            If RangeEnd < 1 Then _
                            Extras(7) = -Math.Log(1 - RangeEnd)

                        Case is = 1, 2, 3
                            RangeEnd = DistributionFunctions.NormalCdf(
                            BarWidth)
                            If RangeEnd < 1 Then _
                            Extras(7) = -Math.Log(1 - RangeEnd)
                    End Select
                End If
            End If

            ' The transformed value is written before the fitted value, matching the two header
            ' rows.
            AutoReportModule.AppendValues(
            Extras(1), ValuePrecision,
            Extras(2), ValuePrecision,
            Extras(4), ValuePrecision,
            Extras(3), ValuePrecision,
            Extras(5), ValuePrecision,
            Extras(6), ValuePrecision,
            Extras(7), ValuePrecision,
            HeSettings, "", 0)
        Next

        ' The keep-together layout is applied once, after all rows have been appended.
        AutoReportModule.ApplyKeepTogetherLayout(HeSettings, MatrixPrintHelpers.Defaults.Left, False, "", "",
        AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
        1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
