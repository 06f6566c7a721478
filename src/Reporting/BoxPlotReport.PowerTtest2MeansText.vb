' Builds the text of a two-means t-test power report and fills its page-title block.
' Power_Ttest2Means_ReportText writes a title, then header lines chosen by ReportMode, and stores
' SummaryText. It then writes three table rows through AutoReportModule into ReportWriter.
' Power_Ttest2Means_PageTitle sets ReportWriter.Ptt's title and three label/value line pairs, with
' the labels chosen by whether break groups exist. Both methods check for cancellation before
' writing anything.
Namespace Reporting
  Partial Friend NotInheritable Class BoxPlotReport

'==================================================================================================
'          Routines For The T-Test, 2-Means Report
'==================================================================================================

    Private Sub Power_Ttest2Means_ReportText()
      ChartHelpers.PollForCancel()
      AutoReportModule.SetReportTitleOnly(Messages(TestCode1), 0, ReportWriter)

      ' Only modes 1 and 2 write header lines and set SummaryText; any other value skips both and
      ' leaves SummaryText as it was.
      Select Case ReportMode
        Case 1
          AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395108), 0, ReportWriter, 3)
          ' The hypothesized value is printed as its absolute value, so a HypoValue of -2.5 shows
          ' as 2.5.
          AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992928), 0, StringTable.ReadString(37525) & Header2 & StringTable.ReadString(1400836) & Header3 & StringTable.ReadString(1400847) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportWriter, 3)
          SummaryText = StringTable.ReadString(1401156) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
        Case 2
          AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395031), 0, ReportWriter, 3)
          AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992928), 0, StringTable.ReadString(37525) & Header2 & StringTable.ReadString(1400885) & Header3 & StringTable.ReadString(1400896) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportWriter, 3)
          SummaryText = StringTable.ReadString(1401177) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
      End Select

      ' Each row takes seven text cells, each followed by a zero. This row fills only the seventh
      ' cell, while the next two rows fill most cells.
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, ReportWriter)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993054), 0, ReportWriter)
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, ConfidenceLabel, 0, ReportWriter)
    End Sub

    Private Sub Power_Ttest2Means_PageTitle(ByRef Row As Integer)
      Dim I As Integer

      ChartHelpers.PollForCancel()
      ReportWriter.Ptt.Title = StringTable.ReadString(1401198)

      If BreakParms.NumBreaks > 0 Then
        ReportWriter.Ptt.Line1a = StringTable.ReadString(598301)
        ReportWriter.Ptt.Line1b = ResultText
        If BreakParms.NumVars = 1 Then
          ReportWriter.Ptt.Line2a = StringTable.ReadString(608312)
        Else
          ReportWriter.Ptt.Line2a = StringTable.ReadString(1399319)
        End If
        ReportWriter.Ptt.Line2b = ""
        ' Indexing starts at 1, so Factors(0) is never shown. A separator follows each name while
        ' I < NumVars, so three factors with NumVars 3 read "A sep B sep C".
        For I = 1 To Factors.GetUpperBound(0)
          ReportWriter.Ptt.Line2b &= Trim(ProcDataHelpers.GetVarDisplayName(Factors(I), Counter2, 0)) & If(I < BreakParms.NumVars, Values.PrimaryText & StringTable.ReadString(50523), "")
        Next I
        ReportWriter.Ptt.Line3a = StringTable.ReadString(834020)
        ReportWriter.Ptt.Line3b = StringTable.ReadString(37525) & Header2 & StringTable.ReadString(1210901) & Header3 & StringTable.ReadString(37224)

      Else
        ReportWriter.Ptt.Line1a = StringTable.ReadString(1396595)
        ReportWriter.Ptt.Line1b = Header2
        ReportWriter.Ptt.Line2a = StringTable.ReadString(1396632)
        ReportWriter.Ptt.Line2b = Header3
        ReportWriter.Ptt.Line3a = StringTable.ReadString(834020)
        ReportWriter.Ptt.Line3b = StringTable.ReadString(37525) & Header2 & StringTable.ReadString(1210901) & Header3 & StringTable.ReadString(37224)

      End If
    End Sub

  End Class
End Namespace
