' Builds a per-record report of total scores and tail sums, and flags records that pass
' statistical limits. BuildReport writes the section list first. If Options reports an input or
' compute error, it writes one message row and stops. Otherwise it calls ComputeCoefficients to
' fill Threshold from Weights, then loops over the Order records. For each record it standardizes
' the values against MeanVector and StdErrors and projects them through CoefficientMatrix. It then
' writes a distance with an F-based p-value and tail sums of Partials checked against Threshold.
' Both methods share class fields, including the loop counters.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    Private Sub BuildReport()

        Dim sLine As String

        Call AutoReportModule.WriteSectionList(73, 35, SectionCount, SectionList)
        HeaderInfo.FirstSectionTitle = 1

        ' Either error flag replaces the whole report with one message row and the closing layout
        ' call, so Partials and Threshold are never built.
        If (Options.InputError <> 0) Then
            InitPanelRulers()
            AutoReportModule.WriteRow3(StringTable.ReadString(1289092), 0, HeaderInfo, False, False, "", StringTable.ReadString(50523), 0)
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Exit Sub
        End If

        If (Options.ComputeError <> 0) Then
            InitPanelRulers()
            AutoReportModule.WriteRow3(StringTable.ReadString(1289203), 0, HeaderInfo, False, False, "", StringTable.ReadString(50523), 0)
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Exit Sub
        End If

        ' With no proportions available, Count is forced to 0. This hides the proportion column
        ' and lets one more tail-sum column print through the 3 - Count test below.
        If (Options.ProportionAvailable = 0) Then Options.Count = 0

        ' LastColumn is the smaller of ColumnCount and Index - 1; for example, ColumnCount 5 and
        ' Index 4 give 3.
        LastColumn = Options.ColumnCount
        If (Options.Index - 1 < LastColumn) Then LastColumn = Options.Index - 1

        ' Slot 0 holds the record total; slots 1 to Index hold each component's weighted square.
        ReDim Partials(Options.Index)

        ComputeCoefficients()

        ' The F test uses Index and Kind - Index degrees of freedom. Scale turns ErrorSum into an
        ' F value; for example, Kind 50 and Index 4 give 46 / (4 * 49), about 0.235. A zero Scale
        ' later forces PValue to 1.
        StdDeviation = Options.Index
        DegreesFreedom = Options.Kind - Options.Index
        If (DegreesFreedom > 0.0) And (StdDeviation > 0.0) Then
            Scale = (Options.Kind - Options.Index) / (Options.Index * (Options.Kind - 1.0))
        Else
            Scale = 0.0
        End If

        ' Label lines grow with Index but are capped at 8.
        LabelLineCount = 2 + Options.Index
        If (LabelLineCount > 8) Then LabelLineCount = 8
        GlobalSettings.CurrentSheetFormat.ExtraRows = 7 + Options.Order

        PrintedCount = 0

        For PlotIndex = 1 To Options.Order

            ' Values are loaded for every record, but scoring and printing happen only when Batch
            ' is 0.
            ProcDataHelpers.LoadRowValuesOrBlank(RecordArray(PlotIndex).LabelText, Options.Index, ValueDefinitions, Data, Options.Batch)

            'done every 100 rows
            If (PlotIndex Mod 100 = 0) Then
                With ReportPanel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1289320) & CStr(PlotIndex))
                End With
                ChartHelpers.PollForCancel()
            End If

            If (Options.Batch = 0) Then

                ' Rulers are set up once, just before the first printed record.
                If (PrintedCount = 0) Then InitPanelRulers()

                PrintedCount = PrintedCount + 1

                ' A configured label variable supplies formatted text; if formatting returns
                ' nothing, the raw label is used.
                If (Options.Value9.VarNo > 0) Then
                    sLine = ""
                    PlotRenderer3.GetStringArgument(RecordArray(PlotIndex).LabelText, RecordArray(PlotIndex).LabelText.ToString(), Options.Value9, sLine)
                    If (sLine = "") Then sLine = RecordArray(PlotIndex).LabelText.ToString()
                    Call AutoReportModule.AppendReportText(0, sLine, 0, HeaderInfo)
                Else
                    Call AutoReportModule.AppendReportText(0, RecordArray(PlotIndex).LabelText, DecimalPlaces, HeaderInfo)
                End If

                For VariableIndex = 1 To Options.Index
                    ObsValues(VariableIndex) = CDbl(Data(ValueDefinitions(VariableIndex).VarNo))
                Next

                Partials(0) = 0.0
                ErrorSum = 0.0

                For Counter = 1 To Options.Index

                    Score = 0.0
                    SumOfProducts = 0.0

                    For VariableIndex = 1 To Options.Index
                        ' Increment is the standardized deviation times the coefficient.
                        ' Multiplying it back by StdErrors gives the same projection of the
                        ' unstandardized deviation.
                        Increment = (ObsValues(VariableIndex) - MeanVector(VariableIndex)) / StdErrors(VariableIndex) * CoefficientMatrix(VariableIndex, Counter)
                        Score = Score + Increment
                        SumOfProducts = SumOfProducts + Increment * StdErrors(VariableIndex)
                    Next

                    Score = Score * Score

                    ' Mode 1 adds squared standardized scores to ErrorSum; any other mode adds the
                    ' squared unstandardized projection.
                    If (Options.Mode = 1) Then
                        ErrorSum = ErrorSum + Score
                    Else
                        ErrorSum = ErrorSum + SumOfProducts * SumOfProducts
                    End If

                    ' Partials always use the standardized score, weighted by Weights(Counter);
                    ' Partials(0) ends as their sum.
                    Partials(Counter) = Score * Weights(Counter)
                    Partials(0) = Partials(0) + Partials(Counter)

                Next

                If (Scale <> 0.0) Then
                    ScaledDistance = ErrorSum * Scale
                    PValue = 1.0 - DistributionFunctions.FDistributionCdf(ScaledDistance, StdDeviation, DegreesFreedom)
                Else
                    PValue = 1.0
                End If

                ' Values up to 9999.99 and larger values are written with different format
                ' strings.
                If (ErrorSum <= 9999.99) Then
                    ReportLabel = StringTable.ReadString(1289347)
                Else
                    ReportLabel = StringTable.ReadString(1289362)
                End If

                Text = ListSamples.FormatNumberValue(ErrorSum, ReportLabel)
                ' A p-value below Alpha8 adds the flag marker to the distance text.
                If (PValue < Options.Alpha8) Then Text = Text & StringTable.ReadString(195739)
                Call AutoReportModule.AppendReportText(1, Text, DecimalPlaces, HeaderInfo)

                Call AutoReportModule.AppendReportText(1, ListSamples.FormatNumberValue(PValue, StringTable.ReadString(935199)), DecimalPlaces, HeaderInfo)

                If (Options.Count = 1) Then
                    Call AutoReportModule.AppendReportText(1, ListSamples.FormatNumberValue(RecordArray(PlotIndex).Proportion, StringTable.ReadString(933700)), DecimalPlaces, HeaderInfo)
                End If

                ' RunningTotal is the total minus the first VariableIndex partials; for example,
                ' Partials 10, 6, 3, 1 give 10, 4, 1 for indexes 0, 1, 2. The last column always
                ' prints and is flagged above its threshold. Earlier columns print only up to
                ' index 3 - Count, and index 0 is never flagged.
                For VariableIndex = 0 To LastColumn
                    RunningTotal = Partials(0)
                    For Counter = 1 To VariableIndex
                        RunningTotal = RunningTotal - Partials(Counter)
                    Next
                    If (VariableIndex = LastColumn) Then
                        Text = ListSamples.FormatNumberValue(RunningTotal, StringTable.ReadString(933700))
                        If (RunningTotal > Threshold(VariableIndex)) Then Text = Text & StringTable.ReadString(195739)
                        Call AutoReportModule.AppendReportText(2, Text, DecimalPlaces, HeaderInfo)
                    ElseIf (VariableIndex <= 3 - Options.Count) Then
                        Text = ListSamples.FormatNumberValue(RunningTotal, StringTable.ReadString(933700))
                        If (RunningTotal <= Threshold(VariableIndex) Or VariableIndex = 0) Then
                        Else
                            Text = Text & StringTable.ReadString(195739)
                        End If
                        Call AutoReportModule.AppendReportText(1, Text, DecimalPlaces, HeaderInfo)
                    End If
                Next

            End If

        Next

        ' Unlike the error paths, this closing layout call passes False as its third argument.
        Call AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub ComputeCoefficients()

        ' Threshold(0) stays zero; indexes 1 to Index - 1 get a limit for the tail of the weights
        ' after that index.
        ReDim Threshold(Options.Index)
        RawScore = 0.0
        NormalizedScore = 0.0
        FitStatistic = 0.0

        For VariableIndex = 1 To Options.Index - 1

            RawScore = 0.0
            NormalizedScore = 0.0
            FitStatistic = 0.0

            ' Accumulates the sum, sum of squares and sum of cubes of the weights after
            ' VariableIndex.
            For Counter = VariableIndex + 1 To Options.Index
                Intercept = Weights(Counter)
                RawScore = RawScore + Intercept
                Slope = Intercept * Intercept
                NormalizedScore = NormalizedScore + Slope
                Slope = Slope * Intercept
                FitStatistic = FitStatistic + Slope
            Next

            ' Both sums must exceed PlotScale in magnitude, which keeps the divisions below away
            ' from zero. Otherwise the limit is 10000000, so that tail sum is in practice never
            ' flagged.
            If (Math.Abs(NormalizedScore) > GlobalSettings.PlotScale) And (Math.Abs(RawScore) > GlobalSettings.PlotScale) Then
                ' ScaleFactor is 1 - 2 * S1 * S3 / (3 * S2 squared); for example, weights 2 and 1
                ' give S1 3, S2 5, S3 9 and 1 - 54/75 = 0.28.
                ScaleFactor = 1.0 - 2.0 * RawScore / 3.0 / NormalizedScore / NormalizedScore * FitStatistic
                UpperLimit = DistributionFunctions.NormalQuantile(Options.Alpha8)
                ' The quantile's magnitude is kept, but it takes the sign of ScaleFactor.
                If (ScaleFactor >= 0.0) Then
                    UpperLimit = Math.Abs(UpperLimit)
                Else
                    UpperLimit = -Math.Abs(UpperLimit)
                End If
                ' With h = ScaleFactor, the limit is S1 * (q * sqrt(2 * S2 * h squared) / S1 + 1 +
                ' S2 * h * (h - 1) / S1 squared) raised to 1/h.
                Intercept = UpperLimit * Math.Sqrt(2.0 * NormalizedScore * ScaleFactor * ScaleFactor) / RawScore + 1.0
                Intercept = Intercept + NormalizedScore * ScaleFactor * (ScaleFactor - 1.0) / RawScore / RawScore
                Intercept = RawScore * (Intercept ^ (1.0 / ScaleFactor))
                Threshold(VariableIndex) = Intercept
            Else
                Threshold(VariableIndex) = 10000000.0
            End If

        Next

    End Sub

End Class
End Namespace
