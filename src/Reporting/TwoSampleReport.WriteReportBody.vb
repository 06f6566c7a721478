' Writes the heading and table header of a two-sample test report, and fills the page-title block
' for that report. WriteReportBody first sets the title from Messages(ReportCode). It then adds
' hypothesis lines chosen by TailType and writes three header rows to ReportObject. It also stores
' TestLabel on the class. FillPageTitle fills ReportObject.Ptt from the break settings and the two
' group names. Both routines call ChartHelpers.PollForCancel before doing any work.
Namespace Reporting
    Partial Friend NotInheritable Class TwoSampleReport

        Private Sub WriteReportBody()

            'The purpose of this routine is to write a table and its heading.

            'Initialize
            ChartHelpers.PollForCancel()

            'Write out the heading.
            AutoReportModule.SetReportTitleOnly(Messages(ReportCode), 0, ReportObject)
            ' TailType picks the hypothesis wording. Cases 1 and 2 differ only in their connecting
            ' strings, and any other value writes no hypothesis lines and leaves TestLabel as it
            ' was.
            Select Case TailType
                Case 1
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395108), 0, ReportObject, 3)
                    ' The hypothesized value is shown by magnitude only, so a HypoValue of -2.5
                    ' prints as 2.5, and Format with an empty pattern gives general number
                    ' formatting.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & GroupTwoName & StringTable.ReadString(1400836) & GroupThreeName & StringTable.ReadString(1400896) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportObject, 3)
                    ' The label repeats the same absolute value and is kept in the class field
                    ' TestLabel.
                    TestLabel = StringTable.ReadString(1401345) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
                Case 2
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395031), 0, ReportObject, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & GroupTwoName & StringTable.ReadString(1400885) & GroupThreeName & StringTable.ReadString(1400847) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportObject, 3)
                    TestLabel = StringTable.ReadString(1401366) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
            End Select

            'Output table
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, ReportObject)
            ' Each table row is one Invoke call with seven text-and-number pairs and the target
            ' report. Empty strings leave cells blank, and the third row puts EqualVarianceTitle
            ' in its last cell.
            AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(993288), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0, EqualVarianceTitle, 0, ReportObject)
        End Sub

        Private Sub FillPageTitle(ByRef pageIndex As Integer)
            ChartHelpers.PollForCancel()
            ReportObject.Ptt.Title = StringTable.ReadString(1401387)
            If BreakParams.NumBreaks > 0 Then
                ReportObject.Ptt.Line1a = StringTable.ReadString(598301)
                ReportObject.Ptt.Line1b = VarTitle
                If BreakParams.NumVars = 1 Then
                    ReportObject.Ptt.Line2a = StringTable.ReadString(608312)
                Else
                    ReportObject.Ptt.Line2a = StringTable.ReadString(1399319)
                End If
                ' Cleared first because the loop appends to it, so a repeated call does not stack
                ' names.
                ReportObject.Ptt.Line2b = ""
                ' The loop starts at index 1, so Factors(0) is never listed.
                For factorIndex As Integer = 1 To Factors.GetUpperBound(0)
                    ' A separator follows each name whose index is below NumVars, so with NumVars
                    ' = 3 names 1 and 2 get one and name 3 does not.
                    ReportObject.Ptt.Line2b = ReportObject.Ptt.Line2b & Trim(ProcDataHelpers.GetVarDisplayName(Factors(factorIndex), VariableLabelCode, 0)) & If(factorIndex < BreakParams.NumVars, Values.PrimaryText & StringTable.ReadString(50523), "")
                Next
                ReportObject.Ptt.Line3a = StringTable.ReadString(834020)
                ReportObject.Ptt.Line3b = StringTable.ReadString(37525) & GroupTwoName & StringTable.ReadString(1210901) & GroupThreeName & StringTable.ReadString(37224)
            Else
                ReportObject.Ptt.Line1a = StringTable.ReadString(1396595)
                ReportObject.Ptt.Line1b = GroupTwoName
                ReportObject.Ptt.Line2a = StringTable.ReadString(1396632)
                ReportObject.Ptt.Line2b = GroupThreeName
                ReportObject.Ptt.Line3a = StringTable.ReadString(834020)
                ReportObject.Ptt.Line3b = StringTable.ReadString(37525) & GroupTwoName & StringTable.ReadString(1210901) & GroupThreeName & StringTable.ReadString(37224)
            End If
        End Sub

    End Class
End Namespace
