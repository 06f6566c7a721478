' Builds one report block per item index: RunAllSteps walks 1 to PrimaryCurve.Severity through the
' shared _itemIndex field, and each ComputeStudyEstimates call writes headers, one table row per
' curve row, and a footer with an accumulated area, its standard error and two limits. The Process
' routines instead walk index ranges and set the shared fields EndIndex/CountOne or
' ResponseCount/TargetIndex before each WriteObservationDiagnostics call; those fields are the
' only way the range reaches that call.
Namespace Reporting

    Partial Friend NotInheritable Class DiagnosticAccuracyModel

        ''' <summary>
        ''' Cuts 1..Severity into consecutive blocks of five, EndIndex holding the block start and
        ''' CountOne its end clamped to Severity; with Severity 12 the blocks are 1–5, 6–10 and
        ''' 11–12.
        ''' </summary>
        Private Sub ProcessBlocks()
            PlotOptionEight = 5
            GridRowSix = 1
            For ModelIndex = 1 To PrimaryCurve.Severity Step PlotOptionEight
                EndIndex = ModelIndex
                CountOne = EndIndex + PlotOptionEight - 1
                If CountOne > PrimaryCurve.Severity Then
                    CountOne = PrimaryCurve.Severity
                End If
                WriteObservationDiagnostics()
            Next
        End Sub

        ''' <summary>
        ''' One single-index block per index, skipping PrimaryCurve.Lower, so EndIndex and CountOne
        ''' are always equal here.
        ''' </summary>
        Private Sub ProcessExcludingIndex()
            GridRowSix = 1
            For ModelIndex = 1 To PrimaryCurve.Severity
                If ModelIndex <> PrimaryCurve.Lower Then
                    EndIndex = ModelIndex
                    CountOne = ModelIndex
                    WriteObservationDiagnostics()
                End If
            Next
        End Sub

        ''' <summary>
        ''' For each index except Lower, cuts 1..NumActiveXs into blocks of three held in
        ''' ResponseCount..TargetIndex; with 7 active the blocks are 1–3, 4–6 and 7–7. EndIndex and
        ''' CountOne are not set here and keep earlier values.
        ''' </summary>
        Private Sub ProcessActiveBlocks()
            PlotOptionNine = 3
            For ModelIndex = 1 To PrimaryCurve.Severity
                If ModelIndex <> PrimaryCurve.Lower Then
                    For GridRowSix = 1 To _subModel.NumActiveXs Step PlotOptionNine
                        ResponseCount = GridRowSix
                        TargetIndex = ResponseCount + PlotOptionNine - 1
                        If TargetIndex > _subModel.NumActiveXs Then
                            TargetIndex = _subModel.NumActiveXs
                        End If
                        WriteObservationDiagnostics()
                    Next
                End If
            Next
        End Sub

        Private Sub RunAllSteps()
            ' The loop variable is the field itself, which is how ComputeStudyEstimates and
            ' WriteHeaders learn the current item.
            For _itemIndex = 1 To PrimaryCurve.Severity
                ComputeStudyEstimates()
            Next
        End Sub

        Private Sub WriteHeaders()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1194462) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(566560) & LabelList(_itemIndex), 0, HeKindSetting)
            ' Two header rows of nine labels, each ended by an empty cell.
            AutoReportModule.InvokeWithArguments(StringTable.ReadString(305858), 0, StringTable.ReadString(1194493), 0, StringTable.ReadString(1194506), 0, StringTable.ReadString(1194519), 0, StringTable.ReadString(1194532), 0, StringTable.ReadString(766574), 0, StringTable.ReadString(766597), 0, StringTable.ReadString(1194545), 0, StringTable.ReadString(230634), 0, "", 0, HeKindSetting)
            AutoReportModule.InvokeWithArguments(StringTable.ReadString(1194572), 0, StringTable.ReadString(2962), 0, StringTable.ReadString(2942), 0, StringTable.ReadString(2922), 0, StringTable.ReadString(2885), 0, StringTable.ReadString(1194585), 0, StringTable.ReadString(1194604), 0, StringTable.ReadString(766597), 0, StringTable.ReadString(862400), 0, "", 0, HeKindSetting)
        End Sub

        Private Sub ComputeStudyEstimates()
            ' ParameterCount 0 means headers are still unwritten; LowRate and MeanTotal start the
            ' curve at point (1,1), and MeanFirstGroup accumulates the area.
            ParameterCount = 0
            LowRate = 1.0
            MeanTotal = 1.0
            MeanFirstGroup = 0.0

            Dim lowerLimit, firstOffset, firstEstimate, standardError, upperLimit, variance As Double
            Dim q1, q2, lowerZ, transformed, transformedSe, upperZ, transformedVariance As Double

            For RepeatCount = 1 To PrimaryCurve.Rows
                ' Headers are written only when at least one row exists; with zero rows only the
                ' footer appears.
                If ParameterCount = 0 Then
                    WriteHeaders()
                End If
                ParameterCount = 1

                ScoreSettings.Estimate = PrimaryCurve.Cube(1, _itemIndex, RepeatCount)
                ScoreSettings.Skewness = PrimaryCurve.Cube(0, _itemIndex, RepeatCount)
                ' The four cells always sum to Offsets(0): ScaleFactor is the rest of
                ' Offsets(_itemIndex) after Estimate, and Offset is whatever remains of the
                ' overall total.
                ScoreSettings.ScaleFactor = PrimaryCurve.Offsets(_itemIndex) - ScoreSettings.Estimate
                ScoreSettings.Offset = PrimaryCurve.Offsets(0) - ScoreSettings.Estimate - ScoreSettings.Skewness - ScoreSettings.ScaleFactor
                ' The first row's Offset and Estimate are the two counts the variance below
                ' divides by.
                If RepeatCount = 1 Then
                    firstOffset = ScoreSettings.Offset
                    firstEstimate = ScoreSettings.Estimate
                End If

                EffectSizeCalculator.DeriveStatistics(ScoreSettings)

                ' Share of Estimate plus Skewness in the row total; cells 30, 20, 10, 40 give
                ' 70/100 = 0.7. A zero total leaves DetectionRate at 0.
                DetectionRate = ScoreSettings.Estimate + ScoreSettings.Offset + ScoreSettings.ScaleFactor + ScoreSettings.Skewness
                If DetectionRate > 0 Then
                    DetectionRate = (ScoreSettings.Estimate + ScoreSettings.Skewness) / DetectionRate
                End If

                ' Each row adds a trapezoid between the previous point and (1 − CeilingValue,
                ' Counter); both branches equal |Δx|·(yPrev + y)/2. From (1,1) to CeilingValue
                ' 0.8, Counter 0.6 adds 0.8·0.8 = 0.64. Rows with a negative value add nothing and
                ' leave the previous point in place.
                If ScoreSettings.CeilingValue >= 0 And ScoreSettings.Counter >= 0 Then
                    TableScale = ScoreSettings.CeilingValue + ScoreSettings.Counter
                    VarianceTotal = ScoreSettings.Counter
                    HighRate = 1 - ScoreSettings.CeilingValue
                    If VarianceTotal > MeanTotal Then
                        MeanFirstGroup += Math.Abs(LowRate - HighRate) * (Math.Abs(MeanTotal - VarianceTotal) / 2 + MeanTotal)
                    Else
                        MeanFirstGroup += Math.Abs(LowRate - HighRate) * (Math.Abs(MeanTotal - VarianceTotal) / 2 + VarianceTotal)
                    End If
                    MeanTotal = VarianceTotal
                    LowRate = HighRate
                Else
                    TableScale = -1.7E+308
                End If

                AutoReportModule.AppendValues(ListSamples.FormatNumberValue(PrimaryCurve.Vector(RepeatCount), InputPath), FactorLevelCount, ScoreSettings.Estimate, FactorLevelCount, ScoreSettings.Offset, FactorLevelCount, ScoreSettings.ScaleFactor, FactorLevelCount, ScoreSettings.Skewness, FactorLevelCount, ListSamples.FormatNumberValue(ScoreSettings.Counter, InputPath), FactorLevelCount, ListSamples.FormatNumberValue(ScoreSettings.CeilingValue, InputPath), FactorLevelCount, ListSamples.FormatNumberValue(TableScale, InputPath), FactorLevelCount, ListSamples.FormatNumberValue(DetectionRate, InputPath), FactorLevelCount, "", FactorLevelCount, HeKindSetting, "", 0)
            Next

            ' These placeholders survive when the area is 1 or more or a first-row count is not
            ' positive, which includes zero rows because the locals start at 0.
            variance = -1.7E+308
            standardError = -1.7E+308
            lowerLimit = -1.7E+308
            upperLimit = -1.7E+308
            If MeanFirstGroup < 1 Then
                q1 = MeanFirstGroup / (2 - MeanFirstGroup)
                q2 = 2 * MeanFirstGroup * MeanFirstGroup / (1 + MeanFirstGroup)
                If firstOffset > 0 And firstEstimate > 0 Then
                    ' With area 0.8 and both counts 10: q1 = 0.6667, q2 = 0.7111, variance = (0.16
                    ' + 0.24 + 0.64)/100 = 0.0104, standard error 0.102.
                    variance = MeanFirstGroup * (1 - MeanFirstGroup) + (firstOffset - 1) * (q1 - MeanFirstGroup * MeanFirstGroup) + (firstEstimate - 1) * (q2 - MeanFirstGroup * MeanFirstGroup)
                    variance /= firstOffset * firstEstimate
                    standardError = Math.Sqrt(Math.Abs(variance))
                    ' Log((1 + A)/(1 − A)) spreads (−1,1) over all reals; its variance is the raw
                    ' one times the squared derivative 2/(1 − A²), so 0.0104 becomes 0.321.
                    transformed = Math.Log((1 + MeanFirstGroup) / (1 - MeanFirstGroup))
                    transformedVariance = 4 * variance / (1 - MeanFirstGroup ^ 2) ^ 2
                    transformedSe = Math.Sqrt(Math.Abs(transformedVariance))
                    lowerZ = transformed - Math.Abs(PrimaryCurve.Slope) * transformedSe
                    upperZ = transformed + Math.Abs(PrimaryCurve.Slope) * transformedSe
                    ' (1 − e^−z)/(1 + e^−z) undoes the transform, so limits stay inside (−1,1);
                    ' continuing the example with Slope 1.96 they are 0.496 and 0.929. Abs makes
                    ' the sign of Slope irrelevant.
                    lowerLimit = (1 - Math.Exp(-lowerZ)) / (1 + Math.Exp(-lowerZ))
                    upperLimit = (1 - Math.Exp(-upperZ)) / (1 + Math.Exp(-upperZ))
                End If
            End If

            ' The area, standard error and both limits sit between two identical lines of the same
            ' string.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1194623), 0, HeKindSetting, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeKindSetting, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1194668), 0, ListSamples.FormatNumberValue(MeanFirstGroup, InputPath), 0, HeKindSetting, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1194731), 0, ListSamples.FormatNumberValue(standardError, InputPath), 0, HeKindSetting, 0)
            AutoReportModule.AddBottomInfo1Parts(PrimaryCurve.Summary & StringTable.ReadString(1194796), 0, ListSamples.FormatNumberValue(lowerLimit, InputPath), 0, HeKindSetting, 0)
            AutoReportModule.AddBottomInfo1Parts(PrimaryCurve.Summary & StringTable.ReadString(1194861), 0, ListSamples.FormatNumberValue(upperLimit, InputPath), 0, HeKindSetting, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeKindSetting, 0)
            ' Layout is applied only after all footer lines are added, so it covers the whole
            ' block.
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
