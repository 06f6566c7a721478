' Writes one table row per coefficient of a fitted sub-model into the auto-report, grouped by
' predictor, after emitting the section list. The outer loop walks the active predictors and the
' inner loop walks outcome levels, skipping PrimaryCurve.Lower. Each row's cells are built in the
' shared _rowValues field and then passed to AutoReportModule. CountTwo makes BuildReport run
' once, before the first row. ExponentCount makes each predictor's heading cell appear only once.
' PrimaryCurve.Revision decides which statistics fill columns 4 to 7.
Namespace Reporting
    Partial Friend NotInheritable Class DiagnosticAccuracyModel


        Private Sub WriteReport()

            ' The same value, Revision + 1, is passed as both of the first two arguments.
            AutoReportModule.WriteSectionList(PrimaryCurve.Revision + 1, PrimaryCurve.Revision + 1, LegendColumns, SectionLists)

            CountTwo = 0

            ' PlotOptionTwo is the position among active predictors; it indexes Beta and the
            ' Hessian, while IXD maps it to the data-field index used for the label.
            For PlotOptionTwo = 1 To _subModel.NumActiveXs

                PlotOptionThree = _subModel.IXD(PlotOptionTwo)

                ' Resetting this for each predictor lets the heading cell for this predictor be
                ' written before its first level row.
                ExponentCount = 0

                ' PrimaryCurve.Lower is excluded below, so with Severity = 2 each predictor
                ' produces exactly one row.
                For _itemIndex = 1 To PrimaryCurve.Severity

                    If (_itemIndex <> PrimaryCurve.Lower) Then

                        ' A fresh array each row keeps values from the previous row out of columns
                        ' 4 to 7 when the scale test below fails; index 0 is never used.
                        _rowValues = New Object(7) {}

                        _rowValues(1) = _
                            PrimaryCurve.Model.df(PlotOptionThree).Label

                        _rowValues(2) = StringTable.ReadString(200780) + LabelList(_itemIndex)

                        ' BuildReport runs only before the first written row of the whole table,
                        ' not once per predictor.
                        If (CountTwo = 0) Then

                            BuildReport()

                        End If

                        CountTwo = CountTwo + 1

                        _rowValues(3) = ListSamples.FormatNumberValue(_subModel.Beta(_itemIndex, PlotOptionTwo), XAxisLabel)

                        ' Beta is flattened level-major into the Hessian: with NumActiveXs = 3,
                        ' level 2 of predictor 1 maps to 1 + (2 - 1) * 3 = 4.
                        GridRowTwelve = PlotOptionTwo + (_itemIndex - 1) * _
                            _subModel.NumActiveXs

                        ' The square root of the absolute diagonal entry serves as the scale for
                        ' the z value and the interval. Abs keeps Sqrt from returning NaN when the
                        ' entry is negative.
                        LegendScale = _
                            System.Math.Sqrt(System.Math.Abs(_subModel.Hessian(GridRowTwelve, _
                            GridRowTwelve)))

                        ' When the scale is at or below ChartScale, columns 4 to 7 stay Nothing
                        ' and the row shows only the label and the coefficient.
                        If (LegendScale > GlobalSettings.ChartScale) Then

                            Select Case PrimaryCurve.Revision

                                Case 1

                                    _rowValues(4) = _
                                        ListSamples.FormatNumberValue(LegendScale, ReportName)

                                    ExposureValue = _subModel.Beta(_itemIndex, PlotOptionTwo) / LegendScale

                                    _rowValues(5) = _
                                        ListSamples.FormatNumberValue(ExposureValue, NoteText)

                                    ' ChiSquareCdf(z², 1) subtracted from 1 gives the two-sided
                                    ' normal p-value. For example, z = 1.96 gives about 0.05.
                                    _rowValues(6) = _
                                        ListSamples.FormatNumberValue(1 - DistributionFunctions.ChiSquareCdf(ExposureValue * ExposureValue, 1), InputPath)

                                    ' Exp is only taken when the coefficient is below WeightThree;
                                    ' otherwise a fixed string replaces the exponentiated value.
                                    If (_subModel.Beta(_itemIndex, PlotOptionTwo) < WeightThree) Then

                                        _rowValues(7) = _
                                            ListSamples.FormatNumberValue(System.Math.Exp(_subModel.Beta(_itemIndex, PlotOptionTwo)), OutputPath)

                                    Else

                                        _rowValues(7) = StringTable.ReadString(980370)

                                    End If

                                ' Gives the coefficient plus or minus Slope times the scale, still
                                ' on the coefficient scale.
                                Case 2

                                    _rowValues(4) = _
                                        ListSamples.FormatNumberValue(LegendScale, ReportName)

                                    WeightOne = _
                                        _subModel.Beta(_itemIndex, PlotOptionTwo) - PrimaryCurve.Slope * LegendScale

                                    AxisScale = _
                                        _subModel.Beta(_itemIndex, PlotOptionTwo) + PrimaryCurve.Slope * LegendScale

                                    _rowValues(5) = ListSamples.FormatNumberValue(WeightOne, XAxisLabel)
                                    _rowValues(6) = ListSamples.FormatNumberValue(AxisScale, XAxisLabel)

                                    If (_subModel.Beta(_itemIndex, PlotOptionTwo) < WeightThree) Then

                                        _rowValues(7) = _
                                            ListSamples.FormatNumberValue(System.Math.Exp(_subModel.Beta(_itemIndex, PlotOptionTwo)), OutputPath)

                                    Else

                                        _rowValues(7) = StringTable.ReadString(980370)

                                    End If

                                ' Same interval as case 2, but every value is exponentiated, each
                                ' with its own WeightThree guard.
                                Case 3

                                    If (_subModel.Beta(_itemIndex, PlotOptionTwo) < WeightThree) Then

                                        _rowValues(4) = _
                                            ListSamples.FormatNumberValue(System.Math.Exp(_subModel.Beta(_itemIndex, PlotOptionTwo)), OutputPath)

                                    Else

                                        _rowValues(4) = StringTable.ReadString(980370)

                                    End If


                                    WeightOne = _
                                        _subModel.Beta(_itemIndex, PlotOptionTwo) - PrimaryCurve.Slope * LegendScale

                                    AxisScale = _
                                        _subModel.Beta(_itemIndex, PlotOptionTwo) + PrimaryCurve.Slope * LegendScale

                                    If (WeightOne < WeightThree) Then

                                        _rowValues(5) = _
                                            ListSamples.FormatNumberValue(System.Math.Exp(WeightOne), OutputPath)

                                    Else

                                        _rowValues(5) = StringTable.ReadString(980370)

                                    End If

                                    If (AxisScale < WeightThree) Then

                                        _rowValues(6) = _
                                            ListSamples.FormatNumberValue(System.Math.Exp(AxisScale), OutputPath)

                                    Else

                                        _rowValues(6) = StringTable.ReadString(980370)

                                    End If

                            End Select

                        End If

                        ' A label longer than Bandwidth goes in a separate heading cell instead of
                        ' inline.
                        If (Len(_rowValues(1)) > PrimaryCurve.Bandwidth) Then

                            ' Severity above 2 means several level rows per predictor, so column 1
                            ' carries the level label from _rowValues(2).
                            If (PrimaryCurve.Severity > 2) Then

                                If (ExponentCount = 0) Then
                                    Call AutoReportModule.WriteCell(_rowValues(1), 0, HeKindSetting, PrimaryCurve.Severity, False, False, "", StringTable.ReadString(50523), 0)
                                End If

                                AutoReportModule.AppendValues(_rowValues(2), 0, _rowValues(3), FactorLevelCount, _rowValues(4), FactorLevelCount, _rowValues(5), FactorLevelCount, _rowValues(6), FactorLevelCount, _rowValues(7), FactorLevelCount, HeKindSetting, "", 0)


                            Else

                                ' With a long label and a single level row, the heading holds the
                                ' label and the row's first cell is blank.
                                If (ExponentCount = 0) Then
                                    Call AutoReportModule.WriteCell(_rowValues(1), 0, HeKindSetting, PrimaryCurve.Severity, False, False, "", StringTable.ReadString(50523), 0)
                                End If

                                AutoReportModule.AppendValues("", 0, _rowValues(3), FactorLevelCount, _rowValues(4), FactorLevelCount, _rowValues(5), FactorLevelCount, _rowValues(6), FactorLevelCount, _rowValues(7), FactorLevelCount, HeKindSetting, "", 0)

                            End If

                        Else

                            If (PrimaryCurve.Severity > 2) Then

                                If (ExponentCount = 0) Then
                                    Call AutoReportModule.WriteCell(_rowValues(1), 0, HeKindSetting, PrimaryCurve.Severity, False, False, "", StringTable.ReadString(50523), 0)
                                End If

                                AutoReportModule.AppendValues(_rowValues(2), 0, _rowValues(3), FactorLevelCount, _rowValues(4), FactorLevelCount, _rowValues(5), FactorLevelCount, _rowValues(6), FactorLevelCount, _rowValues(7), FactorLevelCount, HeKindSetting, "", 0)

                            Else

                                ' A short label with a single level row goes inline, and no
                                ' heading cell is written.
                                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(3), FactorLevelCount, _rowValues(4), FactorLevelCount, _rowValues(5), FactorLevelCount, _rowValues(6), FactorLevelCount, _rowValues(7), FactorLevelCount, HeKindSetting, "", 0)

                            End If


                        End If

                        ' Marks the predictor's heading as written, so its later levels only
                        ' append value rows.
                        ExponentCount = 1

                    End If

                Next _itemIndex

            Next PlotOptionTwo

            ' Runs once after all rows are appended, applying the keep-together layout to the
            ' HeKindSetting block.
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub

    End Class
End Namespace
