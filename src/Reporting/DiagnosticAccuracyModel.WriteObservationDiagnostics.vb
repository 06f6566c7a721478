Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel
#Region "Write Report"

    Private Sub WriteObservationDiagnostics()
        Dim AnyMismatch, AnyExcluded As Boolean
        Select Case PrimaryCurve.Revision
            Case 1
                ' For revision 1 the routine returns before writing anything when the value
                ' GridRowSeventeen holds at entry exceeds the default row height.
                If GridRowSeventeen > GlobalSettings.DefaultRowHeight Then
                    Return
                End If
                ' Revisions 14 to 16 share section list 15 with revision 7; revisions not listed
                ' here write no section list.
                AutoReportModule.WriteSectionList(8, 8, LegendColumns, SectionLists)
            Case 2
                AutoReportModule.WriteSectionList(9, 9, LegendColumns, SectionLists)
            Case 3
                AutoReportModule.WriteSectionList(10, 10, LegendColumns, SectionLists)
            Case 4
                AutoReportModule.WriteSectionList(12, 12, LegendColumns, SectionLists)
            Case 5
                AutoReportModule.WriteSectionList(13, 13, LegendColumns, SectionLists)
            Case 6
                AutoReportModule.WriteSectionList(14, 14, LegendColumns, SectionLists)
            Case 7
                AutoReportModule.WriteSectionList(15, 15, LegendColumns, SectionLists)
            Case 8
                AutoReportModule.WriteSectionList(16, 16, LegendColumns, SectionLists)
            Case 9
                AutoReportModule.WriteSectionList(17, 17, LegendColumns, SectionLists)
            Case 10
                AutoReportModule.WriteSectionList(18, 18, LegendColumns, SectionLists)
            Case 14, 15, 16
                AutoReportModule.WriteSectionList(15, 15, LegendColumns, SectionLists)
        End Select
        ' CountTwo counts appended rows, and the first-row BuildReport check relies on it starting
        ' at zero.
        CountTwo = 0
        ExposureCount = PrimaryCurve.Revision
        AnyMismatch = False
        AnyExcluded = False
        ' With a Total of zero no rows are written, but the alignment, footer and layout steps
        ' below still run.
        For GridRowTwelve = 1 To PrimaryCurve.LikelihoodCounts.Total
            ' Cancellation is polled on every 50th observation, for example 50, 100 and 150,
            ' rather than on each one.
            If GridRowTwelve Mod 50 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            ' A RowIndex of zero or less means the observation has no diagnostics record and is
            ' skipped.
            GridRowSeventeen = PrimaryCurve.RowIndex(GridRowTwelve)
            If GridRowSeventeen > 0 Then
                ' Re-creating the buffer for each row clears it, so slots this revision does not
                ' fill go out empty instead of holding the previous row's values; slot 0 is never
                ' used.
                ReDim _rowValues(8)
                _rowValues(1) = GridRowTwelve
                ' Observations left out of estimation get a marker added to their number, and the
                ' same string opens the matching footer.
                If PrimaryCurve.InEstimation(GridRowTwelve) = 0 Then
                    _rowValues(1) = _rowValues(1) & StringTable.ReadString(306729)
                    AnyExcluded = True
                End If
                PlotOptionSix = 0
                With ObservationTypesAlt(GridRowSeventeen)
                    If .CI(0) > 0 Then
                        _rowValues(2) = LabelList(.CI(0))
                        ' CI(0) is compared with PredGroup, and a difference marks the row and
                        ' sets PlotOptionSix, which revisions 2, 5 and 15 use to show only such
                        ' rows.
                        If .CI(0) <> .PredGroup Then
                            _rowValues(1) = _rowValues(1) & StringTable.ReadString(195739)
                            PlotOptionSix = 1
                            AnyMismatch = True
                        End If
                    End If
                    ' When PredGroup is zero, slots 3 to 8 stay empty.
                    If .PredGroup > 0 Then
                        Select Case PrimaryCurve.Revision
                            Case 1, 2, 3
                                _rowValues(3) = LabelList(.PredGroup)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Pred(.PredGroup).Value, InputPath)
                                ' Lower and upper bounds are written only when there are exactly
                                ' two response categories.
                                If PrimaryCurve.ResponseCategories = 2 Then
                                    _rowValues(5) = ListSamples.FormatNumberValue(.Pred(.PredGroup).Lower, InputPath)
                                    _rowValues(6) = ListSamples.FormatNumberValue(.Pred(.PredGroup).Upper, InputPath)
                                End If
                            Case 4, 5, 6
                                SampleCount = 2
                                ' One slot per group from EndIndex to CountOne, starting at slot
                                ' 3; for example 1 to 3 fills slots 3, 4 and 5, and the buffer
                                ' ends at slot 8.
                                For SecondGroupCount = EndIndex To CountOne
                                    SampleCount = SampleCount + 1
                                    _rowValues(SampleCount) = ListSamples.FormatNumberValue(.Pred(SecondGroupCount).Value, InputPath)
                                Next
                            Case 14, 15, 16
                                SampleCount = 2
                                For SecondGroupCount = EndIndex To CountOne
                                    SampleCount = SampleCount + 1
                                    If .CI(0) = SecondGroupCount Then
                                        ' The value written is a 0/1 indicator of the observed
                                        ' group minus the predicted value; with observed group 2,
                                        ' a prediction of 0.7 for group 2 gives 0.3 and 0.2 for
                                        ' group 1 gives -0.2.
                                        DeviationTotal = 1
                                    Else
                                        DeviationTotal = 0
                                    End If
                                    _rowValues(SampleCount) = ListSamples.FormatNumberValue(DeviationTotal - .Pred(SecondGroupCount).Value, InputPath)
                                Next
                            Case 7
                                _rowValues(3) = ListSamples.FormatNumberValue(.ResidP, InputPath)
                                ' Each statistic is followed by a bar gauge of its absolute value,
                                ' scaled by the curve's min/max for that statistic and 15 wide.
                                _rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.ResidP), PrimaryCurve.ResidPMinMax, 15)
                                _rowValues(5) = ListSamples.FormatNumberValue(.ResidD, InputPath)
                                _rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.ResidD), PrimaryCurve.ResidDMinMax, 15)

                                ' This keeps the largest hat value across categories; because it
                                ' starts at 0, if every value is zero or negative, 0 is shown.
                                RateValue = 0
                                For SecondGroupCount = 1 To PrimaryCurve.ResponseCategories
                                    If .Hat(SecondGroupCount) > RateValue Then
                                        RateValue = .Hat(SecondGroupCount)
                                    End If
                                Next
                                _rowValues(7) = ListSamples.FormatNumberValue(RateValue, InputPath)
                                _rowValues(8) = ListSamples.BuildBarGauge(Math.Abs(RateValue), PrimaryCurve.HatMinMax, 15)
                            Case 8
                                SampleCount = 1
                                ' SampleCount starts at 1 and steps by 2, so the first coefficient
                                ' fills slots 3 and 4, the second 5 and 6 and the third 7 and 8;
                                ' these values are formatted with YAxisLabel instead of InputPath.
                                For SecondGroupCount = ResponseCount To TargetIndex
                                    SampleCount = SampleCount + 2
                                    _rowValues(SampleCount) = ListSamples.FormatNumberValue(.DFBeta(ModelIndex, SecondGroupCount), YAxisLabel)
                                    _rowValues(SampleCount + 1) = ListSamples.BuildBarGauge(Math.Abs(.DFBeta(ModelIndex, SecondGroupCount)), PrimaryCurve.DFBetaMinMax(SecondGroupCount), 15)
                                Next
                            Case 9
                                ' For revisions 9 and 10, an observation with no observed group
                                ' leaves the statistic columns empty.
                                If .CI(0) > 0 Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(.Hat(ModelIndex), InputPath)
                                    _rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.Hat(ModelIndex)), PrimaryCurve.HatMinMax, 15)
                                    _rowValues(5) = ListSamples.FormatNumberValue(.DFC(ModelIndex), InputPath)
                                    _rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.DFC(ModelIndex)), PrimaryCurve.DFCMinMax, 15)
                                    _rowValues(7) = ListSamples.FormatNumberValue(.DFCBar(ModelIndex), InputPath)
                                    _rowValues(8) = ListSamples.BuildBarGauge(Math.Abs(.DFCBar(ModelIndex)), PrimaryCurve.DFCBarMinMax, 15)
                                End If
                            Case 10
                                If .CI(0) > 0 Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(.Hat(ModelIndex), InputPath)
                                    _rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.Hat(ModelIndex)), PrimaryCurve.HatMinMax, 15)
                                    _rowValues(5) = ListSamples.FormatNumberValue(.DFDev(ModelIndex), InputPath)
                                    _rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.DFDev(ModelIndex)), PrimaryCurve.DFDevMinMax, 15)
                                    _rowValues(7) = ListSamples.FormatNumberValue(.DFChi2(ModelIndex), InputPath)
                                    _rowValues(8) = ListSamples.BuildBarGauge(Math.Abs(.DFChi2(ModelIndex)), PrimaryCurve.DFChi2MinMax, 15)
                                End If
                        End Select
                    End If

                    ' Revisions 1, 4, 7 to 10 and 14 show every row, 2, 5 and 15 only mismatched
                    ' rows, and 3, 6 and 16 only rows with YMissing = 1; other revisions keep
                    ' whatever PlotOptionFour already held.
                    Select Case PrimaryCurve.Revision
                        Case 1, 4, 7, 8, 9, 10, 14
                            PlotOptionFour = 1
                        Case 2, 5, 15
                            PlotOptionFour = PlotOptionSix
                        Case 3, 6, 16
                            If .YMissing = 1 Then
                                PlotOptionFour = 1
                            Else
                                PlotOptionFour = 0
                            End If
                    End Select
                    If PlotOptionFour = 1 Then
                        If CountTwo = 0 Then
                            ' The table is started only when the first row is about to be
                            ' appended.
                            BuildReport()
                        End If
                        ' Slots 2 and 3 are passed with 0 where the other slots pass
                        ' FactorLevelCount.
                        AutoReportModule.AppendValues(_rowValues(1), FactorLevelCount, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), FactorLevelCount, _rowValues(5), FactorLevelCount, _rowValues(6), FactorLevelCount, _rowValues(7), FactorLevelCount, _rowValues(8), FactorLevelCount, HeKindSetting, "", 0)
                        CountTwo = CountTwo + 1
                    End If
                End With
            End If
        Next
        Select Case PrimaryCurve.Revision
            Case 1
                ' Revision 1 left-aligns column 3, which holds the predicted group label.
                AutoReportModule.SetColumnJustificationAt(3, MatrixPrintHelpers.Defaults.Left, HeKindSetting)
            Case 7, 8, 9, 10
                ' Columns 3, 5 and 7 are where value and gauge pairs begin in these revisions.
                Dim ColumnList() As Integer = {3, 5, 7}
                AutoReportModule.SetDefaultColumnSpacings(ColumnList, HeKindSetting)
        End Select
        ' Column 2, the observed group label, is left-aligned for every revision.
        AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, HeKindSetting)
        If AnyExcluded Then
            ' A footer appears only when some row carried its marker, and the joining string
            ' changes depending on whether the other marker also occurred.
            AutoReportModule.AddFooterText(StringTable.ReadString(306729) & If(AnyMismatch, StringTable.ReadString(279731), StringTable.ReadString(50523)) & StringTable.ReadString(1194360), HeKindSetting, 0)
        End If
        If AnyMismatch Then
            AutoReportModule.AddFooterText(StringTable.ReadString(195739) & If(AnyExcluded, StringTable.ReadString(279731), StringTable.ReadString(50523)) & StringTable.ReadString(1194419), HeKindSetting, 0)
        End If
        ' GridRowSix chooses only the block kind; every other layout argument is the same in both
        ' branches.
        If GridRowSix = 1 Then
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        Else
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End If
    End Sub
#End Region
End Class
End Namespace
