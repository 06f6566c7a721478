' Two routines of this partial class each write one titled table block into MainReport. Each has
' the same sequence: write the heading rows, get statistics from RegressionReport3 through ByRef
' fields, format one data row into the shared RowCells array, append it, then apply the
' keep-together layout. The fields MainReport, StepCounter and RowCells are shared between the two
' routines. Which titles, columns and cells appear depends on ModelSelector in the first routine,
' and on ReportFormat and ModelKind in the second.
Namespace Reporting
  Partial Friend NotInheritable Class RegressionAnalysis2

    Private Sub WriteHeatExchangerReport()
      ' The rank statistic and its limit are filled in here because the row below formats
      ' KendallTau. It is also passed on to the interval call.
      Call RegressionReport3.ComputeRankCorrelation(CInt(Regression.SampleCount), XValues, YValues, KendallTau, KendallLowerLimit)
      ' StepCounter is reset to zero just before the test, so the heading block runs on every
      ' call. The counter is left at 1 afterwards.
      StepCounter = 0
      If StepCounter = 0 Then
        Call ChartHelpers.PollForCancel()
        ' The title is set first so that the subtitle and column-heading rows appended below fall
        ' under it.
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(983192), 0, MainReport)
        Select Case ModelSelector
          Case 0
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(982974), 0, MainReport, 3)
          Case 1
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983033), 0, MainReport, 3)
          Case Else
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983104), 0, MainReport, 3)
        End Select
        Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(982740), 0, "", 0, MainReport)
        Call AutoReportModule.Invoke(StringTable.ReadString(983299), 0, "", 0, StringTable.ReadString(982811) & CStr(ReportNumber) & StringTable.ReadString(982828), 0, MainReport)
        ' This third heading row names the four data columns that the AppendValues call fills from
        ' RowCells(1) to RowCells(4).
        Call AutoReportModule.Invoke(StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, MainReport)
      End If
      StepCounter += 1
      ' For model 0 the base value is used as it is. Any other model doubles it, so a base of 0.3
      ' becomes 0.6.
      If ModelSelector = 0 Then
        CorrelationScaled = CorrelationBase
      Else
        CorrelationScaled = 2.0 * CorrelationBase
      End If
      ' WeightedRate and RegressionRate are filled here by reference. The Select below reads them
      ' right away.
      Call RegressionReport3.ComputeFisherIntervalsAlt(Regression.SampleCount, KendallTau, CorrelationScaled, RegressionWeight, RegressionRate)
      ' The array has indices 0 to 6. Cells are filled from index 1, so index 0 and indices 5 and
      ' 6 stay empty in this routine.
      RowCells = New Object(6) {}
      RowCells(1) = ListSamples.FormatNumberValue(KendallTau, Regression.FormatSlope)
      RowCells(2) = Regression.SampleCount
      ' Model 0 shows both computed values. Model 1 puts the fixed string 167297 in column 3, and
      ' any other model puts it in column 4, so each row still has four cells.
      Select Case ModelSelector
        Case 0
          RowCells(3) = ListSamples.FormatNumberValue(RegressionWeight, Regression.FormatRSquared)
          RowCells(4) = ListSamples.FormatNumberValue(RegressionRate, Regression.FormatRSquared)
        Case 1
          RowCells(3) = StringTable.ReadString(167297)
          RowCells(4) = ListSamples.FormatNumberValue(RegressionRate, Regression.FormatRSquared)
        Case Else
          RowCells(3) = ListSamples.FormatNumberValue(RegressionWeight, Regression.FormatRSquared)
          RowCells(4) = StringTable.ReadString(167297)
      End Select
      ' The empty string and 0 after MainReport follow the same paired-argument pattern as the
      ' Invoke calls above.
      Call AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, MainReport, "", 0)
      Call AutoReportModule.ScaleColumnSpacing(2, 2.0F, MainReport)
      Call AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteSlopeTable()
      StepCounter = 0
      If StepCounter = 0 Then
        Call ChartHelpers.PollForCancel()
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(983326), 0, MainReport)
        If ReportFormat = 0 Then
          Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983391), 0, MainReport, 3)
          Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(828940), 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, MainReport)
          Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(847122), 0, StringTable.ReadString(826559), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & CStr(SignificanceLevel) & StringTable.ReadString(244240), 0, MainReport)
          ' Column 7 is the one whose heading includes SignificanceLevel. It is left-justified
          ' because its cells hold text rather than numbers.
          Call AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, MainReport)
        Else
          Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983410) & CStr(ConfidenceCoefficient), 0, MainReport, 3)
          Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(203780), 0, "", 0, StringTable.ReadString(983427), 0, MainReport)
          Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(828940), 0, "", 0, StringTable.ReadString(318360), 0, StringTable.ReadString(822485), 0, "", 0, "", 0, StringTable.ReadString(822485), 0, MainReport)
          Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & CStr(SignificanceLevel) & StringTable.ReadString(244240), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & CStr(SignificanceLevel) & StringTable.ReadString(244240), 0, MainReport)
          ' Columns 5 and 8 hold the two decision texts in this layout, so both are left-justified
          ' in one call.
          Dim Columns(1) As Integer
          Columns(0) = 5
          Columns(1) = 8
          Call AutoReportModule.SetColumnJustifications(Columns, MatrixPrintHelpers.Defaults.Left, MainReport)
        End If
      End If
      StepCounter += 1
      ' ReportFormat decides both the heading layout above and which computation fills the row, so
      ' the two branches must stay in step.
      If ReportFormat = 0 Then
        ' SlopeLowerLimit and SlopePValue come back by reference and fill cells 5 and 6.
        Call RegressionReport3.ComputeTypedIntervals(Regression.SampleCount, ModelKind, Regression.Corr, SlopeLowerLimit, SlopePValue)
        RowCells = New Object(8) {}
        Select Case ModelKind
          Case 0
            RowCells(1) = StringTable.ReadString(983484)
          Case 1
            RowCells(1) = StringTable.ReadString(983495)
          Case Else
            RowCells(1) = StringTable.ReadString(983506)
        End Select
        RowCells(2) = ListSamples.FormatNumberValue(Regression.Corr, Regression.FormatSlope)
        RowCells(3) = Regression.SampleCount
        ' This cell is the sample count minus two. For example, 20 samples give 18.
        RowCells(4) = Regression.SampleCount - 2.0
        RowCells(5) = ListSamples.FormatNumberValue(SlopeLowerLimit, Regression.FormatTStatistic)
        RowCells(6) = ListSamples.FormatNumberValue(SlopePValue, Regression.FormatProbability)
        ' A p-value equal to the level counts as meeting it. With a level of 0.05, a p-value of
        ' 0.05 or 0.03 selects string 202321, and 0.06 selects 202328.
        If SlopePValue <= SignificanceLevel Then
          RowCells(7) = StringTable.ReadString(202321)
        Else
          RowCells(7) = StringTable.ReadString(202328)
        End If
        Call AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, RowCells(7), 0, MainReport, "", 0)
      Else
        ' This call fills three outputs by reference: PearsonLowerLimit, PearsonUpperLimit and
        ' RhoLowerLimit. The constants 0.00001 and 0 are passed through unchanged.
        Call RegressionReport3.ComputeDifferenceIntervals(Regression.SampleCount, ModelKind, Regression.Corr, ConfidenceCoefficient, PearsonLowerLimit, PearsonUpperLimit, RhoLowerLimit, 0.00001, 0)
        RowCells = New Object(8) {}
        Select Case ModelKind
          Case 0
            ' The label joins the model text with the confidence coefficient, so 0.95 is appended
            ' as its CStr form.
            RowCells(1) = StringTable.ReadString(983517) & CStr(ConfidenceCoefficient)
          Case 1
            RowCells(1) = StringTable.ReadString(983526) & CStr(ConfidenceCoefficient)
          Case Else
            RowCells(1) = StringTable.ReadString(983535) & CStr(ConfidenceCoefficient)
        End Select
        RowCells(2) = ListSamples.FormatNumberValue(Regression.Corr, Regression.FormatSlope)
        RowCells(3) = Regression.SampleCount
        RowCells(4) = ListSamples.FormatNumberValue(PearsonLowerLimit, Regression.FormatProbability)
        ' Cells 5 and 8 use the same inclusive comparison against SignificanceLevel as the other
        ' format, applied to the values shown in cells 4 and 7.
        If PearsonLowerLimit <= SignificanceLevel Then
          RowCells(5) = StringTable.ReadString(202321)
        Else
          RowCells(5) = StringTable.ReadString(202328)
        End If
        RowCells(6) = ListSamples.FormatNumberValue(PearsonUpperLimit, Regression.FormatTStatistic)
        RowCells(7) = ListSamples.FormatNumberValue(RhoLowerLimit, Regression.FormatProbability)
        If RhoLowerLimit <= SignificanceLevel Then
          RowCells(8) = StringTable.ReadString(202321)
        Else
          RowCells(8) = StringTable.ReadString(202328)
        End If
        Call AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, RowCells(7), 0, RowCells(8), 0, MainReport, "", 0)
      End If
      ' The layout is applied after the data row is appended, so it covers the headings and the
      ' row as one block.
      Call AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

  End Class
End Namespace
