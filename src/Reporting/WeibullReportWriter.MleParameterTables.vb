' Writes two maximum-likelihood sections of a Weibull-family report for the group that
' Dataset.ColumnCount selects from Dataset.Groups. WriteMleNotes prints a small two-by-two table
' from that group's wMLE.Vc1 matrix. WriteReport prints one row per value in Dataset.Estimates,
' with the fitted cumulative fraction and one column for each level in Dataset.ResidualValues.
' Both follow the same sequence: a label line in Panel's notes box, a title, an optional threshold
' line, ruler justification, heading rows, value rows and a closing ApplyKeepTogetherLayout. Both
' read shared class fields such as HeaderText, CurrentHeType and ValuePrecision, which must
' already be set.
Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

    Private Sub WriteMleNotes()

        Dim Dist() As AnalysisModels.WeibullGroupType = Dataset.Groups
        ' Every wMLE value read below comes from the group at index Dataset.ColumnCount.
        With Dist(Dataset.ColumnCount)

            'Don't show this table if not needed
            If Math.Abs(.wMLE.Shape.Value) + Math.Abs(.wMLE.Scale.Value) = 0 Then Exit Sub

            With Panel
                StyleMapper.AppendLine(.RichTextBox_Notes, Labels(87))
            End With

            'Add Title
            If Dataset.LastRow = 1 Then HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & Labels(87) Else HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & Labels(87) & StringTable.ReadString(938334) & ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex)
            AutoReportModule.SetReportTitleOnly(HeaderText, 0, CurrentHeType)

            ' The threshold line is written only when the threshold is nonzero.
            If .wMLE.Threshold.Value <> 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1052613) & CStr(.wMLE.Threshold.Value), 0, CurrentHeType, 3)

            HeaderText = ""
            AutoReportModule.ApplyRulerJustifications(Rulers(2), CurrentHeType)

            AutoReportModule.Invoke("", 0, StringTable.ReadString(938345), 0, "", 0, CurrentHeType)
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, _shapeRowLabel, 0, _scaleRowLabel, 0, CurrentHeType)

            ' The rows read Vc1(1,1) and Vc1(1,2), then Vc1(1,2) and Vc1(2,2). The (1,2) entry
            ' fills both off-diagonal cells, so the printed table is symmetric and (2,1) is never
            ' read.
            AutoReportModule.AppendValues(StringTable.ReadString(530886) & _shapeRowLabel, 0, .wMLE.Vc1(1, 1), ValuePrecision, .wMLE.Vc1(1, 2), ValuePrecision, CurrentHeType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(530886) & _scaleRowLabel, 0, .wMLE.Vc1(1, 2), ValuePrecision, .wMLE.Vc1(2, 2), ValuePrecision, CurrentHeType, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End With

    End Sub

    ''' <summary>
    ''' Writes the per-point table. Each value is shifted by the threshold, transformed per Rank8
    ''' and given a fitted fraction. That fraction is raised by each residual level and inverted
    ''' back through the same family's quantile to give one amount per level.
    ''' </summary>
    Private Sub WriteReport()

        HeaderRowCount = 0

        'Reference the desired distribution
        Dim Dist() As AnalysisModels.WeibullGroupType = Dataset.Groups
        With Dist(Dataset.ColumnCount)

            SampleCount = .wMLE.M

            ' When .wMLE.M is zero, nothing is written, not even the notes line or the title.
            If SampleCount = 0 Then Exit Sub

            With Panel
                StyleMapper.AppendLine(.RichTextBox_Notes, Labels(83))
            End With

            For PointIndex = 1 To Dataset.Iterations

                'Allocate array
                ReDim RowValues(6)

                ' Only a positive shifted value is evaluated. Otherwise Fraction stays 0 and the
                ' level columns stay unset.
                ShiftedValue = Dataset.Estimates(PointIndex) - .wMLE.Threshold.Value
                BestValue = -1.7E+308
                Fraction = 0
                If ShiftedValue > 0 Then

                    'Calculate X1 from X
                    Select Case Dataset.Rank8
                        Case 1
                            LinearPredictor = Math.Log(ShiftedValue)
                        Case 2
                            LinearPredictor = SpecialFunctions.Log10(ShiftedValue)
                        Case Else
                            LinearPredictor = ShiftedValue
                    End Select

                    If .wMLE.Scale.Value > 0 Then

                        Select Case Dataset.FirstRow

                            'vbWeibull_GumbelMin           =  4;    //X=Zp*S+U  Z=(X-U)/S
                            'vbWeibull_GumbelMax           =  8;    //X=-Zp*S+U  Z= (U-X)/S
                            'vbLogWeibull_LogGumbelMin     =  5;    //X=exp(Zp*S+U)  Z=(ln(X)-U)/S
                            Case 4, 8
                                ' Codes 4 and 8 compute z = (x' - ln|scale|) * shape, because
                                ' InverseShape is 1/shape. For example, shape 2, scale 100 and x'
                                ' = ln 100 give z = 0. A zero shape or scale skips its assignment
                                ' and leaves that field's previous value in place.
                                If .wMLE.Shape.Value <> 0 Then InverseShape = 1 / .wMLE.Shape.Value 'Error trap
                                If .wMLE.Scale.Value <> 0 Then LogScale = System.Math.Log(Math.Abs(.wMLE.Scale.Value))
                                ReducedValue = (LinearPredictor - LogScale) / InverseShape
                                Fraction = DistributionFunctions.GumbelCdf(ReducedValue)
                            Case 5
                                ' The other codes use Shape as the location and Scale as the
                                ' spread, z = (x' - Shape)/Scale, with a Gumbel, normal or
                                ' logistic CDF chosen by code. Unlisted codes give a Fraction of
                                ' 0.
                                ReducedValue = (LinearPredictor - .wMLE.Shape.Value) / .wMLE.Scale.Value
                                Fraction = DistributionFunctions.GumbelCdf(ReducedValue)
                            Case 1, 2, 3
                                ReducedValue = (LinearPredictor - .wMLE.Shape.Value) / .wMLE.Scale.Value
                                Fraction = DistributionFunctions.NormalCdf(ReducedValue)
                            Case 6, 7
                                ReducedValue = (LinearPredictor - .wMLE.Shape.Value) / .wMLE.Scale.Value
                                Fraction = DistributionFunctions.LogisticCdf(ReducedValue)
                            Case Else
                                Fraction = 0
                        End Select


                        For LabelDigits = 1 To Dataset.NumPredictors
                            ' Probability adds level r of the remainder above Fraction. For
                            ' example, Fraction 0.2 and r 0.5 give 0.2 + 0.5 * 0.8 = 0.6.
                            Probability = Fraction + Dataset.ResidualValues(LabelDigits) * (1 - Fraction)
                            Select Case Dataset.FirstRow

                                'vbWeibull_GumbelMin           =  4;    //X=Zp*S+U  Z=(X-U)/S
                                'vbWeibull_GumbelMax           =  8;    //X=-Zp*S+U  Z= (U-X)/S
                                'vbLogWeibull_LogGumbelMin     =  5;    //X=exp(Zp*S+U)  Z=(ln(X)-U)/S
                                Case 4, 8
                                    ' Each branch sets LogScale and InverseShape so that the
                                    ' single expression LogScale + z * InverseShape inverts every
                                    ' family. Codes 4 and 8 recompute the same values as the
                                    ' forward step.
                                    ReducedValue = DistributionFunctions.ExtremeValueQuantile(Probability)
                                    If .wMLE.Shape.Value <> 0 Then InverseShape = 1 / .wMLE.Shape.Value 'Error trap
                                    If .wMLE.Scale.Value <> 0 Then LogScale = System.Math.Log(Math.Abs(.wMLE.Scale.Value))
                                Case 5
                                    ReducedValue = DistributionFunctions.ExtremeValueQuantile(Probability)
                                    LogScale = .wMLE.Shape.Value
                                    InverseShape = .wMLE.Scale.Value
                                Case 6, 7
                                    ReducedValue = DistributionFunctions.Logit(Probability)
                                    LogScale = .wMLE.Shape.Value
                                    InverseShape = .wMLE.Scale.Value
                                Case 1, 2, 3
                                    ReducedValue = DistributionFunctions.NormalQuantile(Probability)
                                    LogScale = .wMLE.Shape.Value
                                    InverseShape = .wMLE.Scale.Value
                            End Select


                            ' The back-transform is the identity for Rank8 0, exp for 1, and a
                            ' power of ten for any other code.
                            LinearPredictor = LogScale + ReducedValue * InverseShape
                            Select Case Dataset.Rank8
                                Case 0
                                    Estimate = LinearPredictor
                                Case 1
                                    Estimate = System.Math.Exp(LinearPredictor)
                                Case Else
                                    Estimate = (10 ^ LinearPredictor)
                            End Select

                            ' The row's own value is subtracted, a negative result is floored at
                            ' zero, and the amount goes into column 2 + level. Levels 1 to 4
                            ' therefore land in columns 3 to 6.
                            Estimate -= Dataset.Estimates(PointIndex)
                            If Estimate < 0.0 Then Estimate = 0.0

                            RowValues(2 + LabelDigits) = ListSamples.FormatNumberValue(Estimate, Dataset.Footnote)
                        Next
                    End If
                End If

                'First time thru?
                If HeaderRowCount = 0 Then

                    'Add Title
                    HeaderText = Labels(83)
                    ' The title is built only once. It follows the same rule as the notes table,
                    ' but uses Labels(83) and Rulers(10).
                    If Dataset.LastRow = 1 Then HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & HeaderText Else HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & HeaderText & StringTable.ReadString(938334) & ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex)
                    AutoReportModule.SetReportTitleOnly(HeaderText, 0, CurrentHeType)

                    If .wMLE.Threshold.Value <> 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1052613) & CStr(.wMLE.Threshold.Value), 0, CurrentHeType, 3)
                    HeaderText = ""
                    AutoReportModule.ApplyRulerJustifications(Rulers(10), CurrentHeType)

                    'Display Column Headings
                    ReDim ProbValues(5)
                    ' Each level heading is its ResidualValues entry times 100, formatted and
                    ' suffixed. Only slots 1 to 4 are printed, to match the four level columns.
                    For PredictorIndex = 1 To Dataset.NumPredictors
                        If PredictorIndex <= Dataset.NumPredictors Then
                            ProbValues(PredictorIndex) = ListSamples.FormatNumberValue(Dataset.ResidualValues(PredictorIndex) * 100, StringTable.ReadString(1052703))
                            ProbValues(PredictorIndex) &= StringTable.ReadString(1052714)
                        End If
                    Next
                    ' These three heading rows are written only while HeaderRowCount is zero. The
                    ' counter is reset on entry, so they appear on the first point.
                    AutoReportModule.Invoke("", 0, "", 0, ProbValues(1), 0, ProbValues(2), 0, ProbValues(3), 0, ProbValues(4), 0, CurrentHeType)
                    AutoReportModule.Invoke(DistTitle.Word1, 0, StringTable.ReadString(230634), 0, Subtitle.Word1, 0, Subtitle.Word1, 0, Subtitle.Word1, 0, Subtitle.Word1, 0, CurrentHeType)
                    AutoReportModule.Invoke(DistTitle.Word2, 0, StringTable.ReadString(1052731), 0, Subtitle.Word2, 0, Subtitle.Word2, 0, Subtitle.Word2, 0, Subtitle.Word2, 0, CurrentHeType)
                    ' After the headings, the counter is seeded from Anchored and then incremented
                    ' once per data row.
                    HeaderRowCount = GlobalSettings.CurrentSheetFormat.Anchored
                End If


                'DATA General and Theoretical Columns
                RowValues(1) = ListSamples.FormatNumberValue(Dataset.Estimates(PointIndex), Dataset.Footnote)
                ' Column 1 shows the unshifted value and column 2 the fitted fraction, which is 0
                ' for points that were not evaluated.
                RowValues(2) = ListSamples.FormatNumberValue(Fraction, ValueFormat)
                AutoReportModule.AppendValues(RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, RowValues(6), ValuePrecision, CurrentHeType, "", 0)
                HeaderRowCount += 1
            Next
            ' The keep-together layout is applied once, after every row has been added.
            AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


        End With
    End Sub



End Class
End Namespace
