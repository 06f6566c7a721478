' Writes one error-spending table into the shared Report for analysis number IV, or a short notice
' instead when Mode is not zero. In table mode it writes a header block once, then one row for
' each look from 1 to Limit. Each row's cells come from Looks(IV).BE or Looks(IV).BH, chosen by
' the design stored on Looks(0), the test direction on Looks(IV).BE and StudyNum. Rows numbered
' above IV get a suffix, and a footer string is added when such rows exist. Both paths end by
' applying the same keep-together layout to Report, so all content must be appended before that
' call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

#Region " Group Sequential - One Poisson"

   ''' <summary>
   ''' StudyNum picks the title, the name lines and, for designs that branch on it, which boundary
   ''' series fills the rows. A value outside 0 to 3 still produces rows but skips the title and
   ''' name lines, and leaves the numeric cells empty for those designs. DocNum is ByRef: in table
   ''' mode it is reset to 0 and counted up; otherwise it is left unchanged.
   ''' </summary>
   Private Sub FillSpendingTable(ByVal StudyNum As Integer, ByVal IV As Integer, ByRef DocNum As Integer)

      ' h only records that the header has been written; it starts at 0 so the first pass writes
      ' the header.
      Dim h, i As Integer

      ' Any non-zero Mode skips the table entirely and writes the notice in the Else branch.
      If Mode = 0 Then
         ' Both counters start at zero so the header test below is true on the first look.
         h = 0
         DocNum = 0
         ' Assigning Nothing resets index 0 of the BE lower cumulative array to its element
         ' default; the loop below reads only indices 1 to Limit.
         Looks(IV).BE.LoSpentCum(0) = Nothing
         ' Look numbers start at 1; when Limit is below 1 the body never runs, so no header or
         ' rows are written and DocNum stays 0.
         For i = 1 To Limit
            ' True only on the first pass, because afterwards h is 1 and DocNum is at least 1.
            ' Both operands are plain comparisons, so the non-short-circuit Or has no side
            ' effects.
            If DocNum = 0 Or h = 0 Then
               h = 1
               ' The title depends on StudyNum and has the analysis number appended, e.g. IV = 2
               ' gives the chosen string followed by "2".
               Select Case StudyNum
                  Case 0
                     AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & IV.ToString, 0, Report)
                  Case 1
                     AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & IV.ToString, 0, Report)
                  Case 2
                     AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & IV.ToString, 0, Report)
                  Case 3
                     AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & IV.ToString, 0, Report)
               End Select
               ' The running total uses TotalFormat, the same format as the spent columns in each
               ' row.
               AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Report, 3)
               ' Boundary names come from look 0, not look IV. StudyNum 0 and 1 print the BE name
               ' under different labels, 2 prints the BH name, and 3 prints both with BE first.
               Select Case StudyNum
                  Case 0
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Looks(0).BE.Name, 0, Report, 3)
                  Case 1
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Report, 3)
                  Case 2
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Report, 3)
                  Case 3
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Report, 3)
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Report, 3)
               End Select

               ' The header arrays hold 13 entries each, but every Invoke below passes only
               ' entries 0 to 6, matching the seven cells written per data row.
               Dim TempColumns(), TempColumns1(), TempColumns2(), TempColumns3() As String
               TempColumns1 = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
               TempColumns2 = {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
               TempColumns3 = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
               TempColumns = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

               ' The extra top header line appears only for designs 2, 3, 5, 6, 8 and 9.
               Select Case Looks(0).GSDesign
                  Case 2, 3, 5, 6, 8, 9
                     AutoReportModule.Invoke(TempColumns1(0), 0, TempColumns1(1), 0, TempColumns1(2), 0, TempColumns1(3), 0, TempColumns1(4), 0, TempColumns1(5), 0, TempColumns1(6), 0, Report)
               End Select
               ' These three header lines are written in this fixed order for every design, after
               ' the optional line above.
               AutoReportModule.Invoke(TempColumns2(0), 0, TempColumns2(1), 0, TempColumns2(2), 0, TempColumns2(3), 0, TempColumns2(4), 0, TempColumns2(5), 0, TempColumns2(6), 0, Report)
               AutoReportModule.Invoke(TempColumns3(0), 0, TempColumns3(1), 0, TempColumns3(2), 0, TempColumns3(3), 0, TempColumns3(4), 0, TempColumns3(5), 0, TempColumns3(6), 0, Report)
               AutoReportModule.Invoke(TempColumns(0), 0, TempColumns(1), 0, TempColumns(2), 0, TempColumns(3), 0, TempColumns(4), 0, TempColumns(5), 0, TempColumns(6), 0, Report)
            End If

            ' Row is re-created with 11 empty slots on each pass, so any cell a branch below does
            ' not set stays Nothing rather than keeping the previous look's value; only slots 0 to
            ' 6 are written out.
            ReDim Row(10)
            Row(0) = i.ToString

            ' Looks numbered above IV get a suffix on their number; with Limit = 5 and IV = 3,
            ' rows 4 and 5 are tagged and rows 1 to 3 are not.
            If i > IV Then
               Row(0) &= StringTable.ReadString(1122314)
            End If

            ' The design is read from Looks(0), while all values come from Looks(IV). Every filled
            ' branch writes the same six cells: information proportion, incremental spent,
            ' cumulative spent, nominal level, incremental percent and cumulative percent.
            Select Case Looks(0).GSDesign

               ' Design 1 always shows the BE lower series, whatever the direction and StudyNum.
               Case 1
                  ' InfoPropsAct has its own format. The nominal level is formatted with Caption,
                  ' and both percentage columns use SourceText.
                  Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                  Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentInc(i), TotalFormat)
                  Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentCum(i), TotalFormat)
                  Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                  Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctInc(i), SourceText)
                  Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctCum(i), SourceText)

               ' Design 2 shows the BE total series, whatever the direction and StudyNum.
               Case 2
                  Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                  Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentInc(i), TotalFormat)
                  Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentCum(i), TotalFormat)
                  Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                  Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctInc(i), SourceText)
                  Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctCum(i), SourceText)

               ' For design 3 the direction picks which side of BE is shown, and BH takes the
               ' opposite side. Direction 1 gives BE upper for StudyNum 1 and BH lower for
               ' StudyNum 2; direction 0 gives BE lower and BH upper. StudyNum 0, or a direction
               ' other than 0 or 1, leaves cells 1 to 6 empty.
               Case 3
                  Select Case Looks(IV).BE.TestDirection
                     Case 1
                        Select Case StudyNum
                           Case 1
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentPctCum(i), SourceText)
                           Case 2
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BH.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentPctCum(i), SourceText)
                           ' StudyNum 3 shows the BE total series and puts a fixed text in the
                           ' nominal-level cell instead of a number.
                           Case 3
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentCum(i), TotalFormat)
                              ' Case 2 and Case Else both blank the cell, so only the first look
                              ' carries the fixed text.
                              Select Case i
                                 Case 1
                                    Row(4) = StringTable.ReadString(947823)
                                 Case 2
                                    Row(4) = ""
                                 Case Else
                                    Row(4) = ""
                              End Select
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctCum(i), SourceText)
                        End Select
                     ' This mirrors direction 1 with the sides swapped; the StudyNum 3 rows are
                     ' identical to those above.
                     Case 0
                        Select Case StudyNum
                           Case 1
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctCum(i), SourceText)
                           Case 2
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BH.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentPctCum(i), SourceText)
                           Case 3
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentCum(i), TotalFormat)
                              Select Case i
                                 Case 1
                                    Row(4) = StringTable.ReadString(947823)
                                 Case 2
                                    Row(4) = ""
                                 Case Else
                                    Row(4) = ""
                              End Select
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctCum(i), SourceText)
                        End Select
                  End Select

               ' Designs 4 and 7 fill rows only for StudyNum 0, using the BE upper series for
               ' direction 1 and the BE lower series for direction 0. Any other StudyNum yields
               ' rows holding just the look number.
               Case 4, 7
                  Select Case Looks(IV).BE.TestDirection
                     Case 1
                        Select Case StudyNum
                           Case 0
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentPctCum(i), SourceText)
                        End Select
                     Case 0
                        Select Case StudyNum
                           Case 0
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctCum(i), SourceText)
                        End Select
                  End Select

               ' Designs 5 and 8 show the BE total series with its nominal level, independent of
               ' direction and StudyNum.
               Case 5, 8
                  Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                  Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentInc(i), TotalFormat)
                  Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentCum(i), TotalFormat)
                  Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                  Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctInc(i), SourceText)
                  Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctCum(i), SourceText)

               ' Designs 6 and 9 use exactly the same selection as design 3, including the fixed
               ' first-look text for StudyNum 3.
               Case 6, 9
                  Select Case Looks(IV).BE.TestDirection
                     Case 1
                        Select Case StudyNum
                           Case 1
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.HiSpentPctCum(i), SourceText)
                           Case 2
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BH.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BH.LoSpentPctCum(i), SourceText)
                           Case 3
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentCum(i), TotalFormat)
                              Select Case i
                                 Case 1
                                    Row(4) = StringTable.ReadString(947823)
                                 Case 2
                                    Row(4) = ""
                                 Case Else
                                    Row(4) = ""
                              End Select
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctCum(i), SourceText)
                        End Select
                     Case 0
                        Select Case StudyNum
                           Case 1
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BE.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.LoSpentPctCum(i), SourceText)
                           Case 2
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentCum(i), TotalFormat)
                              Row(4) = ListSamples.FormatNumberValue(Looks(IV).BH.NominalLevel(i), Caption)
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BH.HiSpentPctCum(i), SourceText)
                           Case 3
                              Row(1) = ListSamples.FormatNumberValue(Looks(IV).InfoPropsAct(i), PropsActFormat)
                              Row(2) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentInc(i), TotalFormat)
                              Row(3) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentCum(i), TotalFormat)
                              Select Case i
                                 Case 1
                                    Row(4) = StringTable.ReadString(947823)
                                 Case 2
                                    Row(4) = ""
                                 Case Else
                                    Row(4) = ""
                              End Select
                              Row(5) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctInc(i), SourceText)
                              Row(6) = ListSamples.FormatNumberValue(Looks(IV).BE.TotSpentPctCum(i), SourceText)
                        End Select
                  End Select

            End Select
            ' DocNum is incremented after the header check, so it equals Limit once the loop ends,
            ' and the caller receives that count through ByRef.
            DocNum += 1
            ' The row is appended even when its numeric cells are empty, so every look from 1 to
            ' Limit always gets a line.
            AutoReportModule.AppendValues(Row(0), 0, Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Report, "", 0)
         Next

         ' IV < Limit holds exactly when at least one row was tagged above, so the footer appears
         ' only alongside tagged rows.
         If IV < Limit Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Report, 0)
         End If
      Else
         ' Non-table mode writes a title, a blank line and a message line with no rows, and does
         ' not touch DocNum.
         AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Report)
         AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
         AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Report, 3)
      End If

      ' This runs in both modes after all content has been appended, so the keep-together layout
      ' covers the whole block just written.
      AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

   End Sub

#End Region

End Class
End Namespace
