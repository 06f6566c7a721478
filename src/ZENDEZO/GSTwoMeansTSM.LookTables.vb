' Builds two report tables on the shared _sheet for a given scenario index. The first has one row
' per look with sample counts, group means, standard deviations and their difference; the second
' has one row per group with information values, sample sizes, stage sigmas and degrees of
' freedom. Each method writes a title and column headers before its first row, fills the shared
' _rowValues buffer column by column, and passes the row to AutoReportModule.AppendValues. Both
' end with the same keep-together layout call, and both reset the caller's RowCtr and leave it
' holding the number of rows written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

   ''' <summary>
   ''' Writes rows for looks 1 through ScenIdx. If ScenIdx is below 1 the loop is skipped, so no
   ''' title or header is written, RowCtr stays 0, and only the layout call runs.
   ''' </summary>
   Private Sub WriteMeansSection(ByVal ScenIdx As Integer, ByRef RowCtr As Integer)

      Dim FirstTime As Integer = 0
      RowCtr = 0
      Dim ColCt As Integer

      For ScenCtr As Integer = 1 To ScenIdx

         ' RowCtr is 0 only before the first row, and FirstTime is set on entry, so the title and
         ' headers are written once, ahead of row 1.
         If RowCtr = 0 Or FirstTime = 0 Then

            FirstTime = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & ScenIdx.ToString, 0, _sheet)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1134574), 0, "", 0, StringTable.ReadString(1134613), 0, "", 0, StringTable.ReadString(1134696), 0, _sheet)
            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134757), 0, StringTable.ReadString(1134770), 0, StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134793), 0, _sheet)

         End If
         ' ReDim without Preserve gives a fresh array with indices 0 to 10 for each row, so no
         ' value from the previous row carries over; index 0 is never filled.
         ReDim _rowValues(10)
         ColCt = 0
         '1==========================================
         ColCt += 1
         _rowValues(ColCt) = ScenCtr.ToString
         '2==========================================
         ColCt += 1
         ' The sample counts come from the ScenIdx entry, indexed by look, while columns 4 to 9
         ' read the entry for the current look. For ScenIdx = 3 and ScenCtr = 2, this reads
         ' _looks(3).N1(2) but _looks(2).M1.Mean.
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenIdx).N1(ScenCtr), 0)
         '3==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenIdx).N2(ScenCtr), 0)
         '4==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenCtr).M1.Mean, _diffFormat)
         '5==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenCtr).M2.Mean, _diffFormat)
         '6==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenCtr).M1.StdDev, _stdDevFormat)
         '7==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenCtr).M2.StdDev, _stdDevFormat)
         '8==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenCtr).Diff, _diffFormat)
         '9==========================================
         ColCt += 1
         _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(ScenCtr).Dif.StdDev, _stdDevFormat)
         '==========================================
         RowCtr += 1

         ' Only indices 1 to 9 are sent, matching the nine header labels.
         AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _sheet, "", 0)

      Next
      ' Runs once after the loop, whatever the number of rows.
      AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

   End Sub

   ''' <summary>
   ''' Writes one row per group from 1 to _groupCount for the state at ScenIdx. Rows beyond ScenIdx
   ''' are marked with a prefix string, and the header adds summary lines before the column labels.
   ''' </summary>
   Private Sub WriteGroupSection(ByVal ScenIdx As Integer, ByRef RowCtr As Integer)

      Dim TempStr As String
      Dim Delta As Double
      Dim FirstTime As Integer = 0
      RowCtr = 0
      Dim ColCt As Integer

      For ScenCtr As Integer = 1 To _groupCount
         If RowCtr = 0 Or FirstTime = 0 Then

            FirstTime = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & ScenIdx.ToString, 0, _sheet)
            ' The summary lines take the maximum value from the ScenIdx entry, but the hypothesis
            ' text and SM from entry 0.
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(ScenIdx).InfoMaxVal(ScenIdx), _maxValueFormat), 0, _sheet, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(LastValue, ValueFormat), 0, _sheet, 3)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1121140), 0, "", 0, "", 0, _sheet)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1121193), 0, "", 0, StringTable.ReadString(1121230), 0, _sheet)
            ' Ten labels, one for each column sent per row.
            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1134783), 0, StringTable.ReadString(1134788), 0, StringTable.ReadString(847122), 0, _sheet)

         End If

         ReDim _rowValues(10)
         ColCt = 0
         '1=========================================================
         With _looks(ScenIdx)
            ' Groups after ScenIdx get the prefix on columns 3 and 5 to 10; columns 1, 2 and 4
            ' never carry it.
            If ScenCtr > ScenIdx Then
               TempStr = StringTable.ReadString(195739)
            Else
               TempStr = ""
            End If

            ColCt += 1
            _rowValues(ColCt) = ScenCtr.ToString

            ColCt += 1 '2
            _rowValues(ColCt) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(ScenCtr), _infoValueFormat)

            ' Column 3 shows a ratio only when ScenIdx, the row and _completedLooks all equal
            ' _groupCount. The ratio is the final InfoVal over the entry-0 InfoVal at the same
            ' group, for example 45 / 50 = 0.9. This branch prepends the prefix string directly,
            ' although TempStr would be empty for this row.
            If ScenIdx = _groupCount And ScenCtr = _groupCount And _groupCount = _completedLooks Then
               ColCt += 1 '3
               _rowValues(ColCt) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_groupCount).InfoVal(_groupCount) / _looks(0).InfoVal(_groupCount), _infoValueFormat)
            Else
               ColCt += 1 '3
               _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(ScenCtr), _infoValueFormat)
            End If
            '=====================================================

            Delta = -1.7E+308
            ' Delta stays at -1.7E+308 unless entry 0 has a positive InfoMaxVal for this row and a
            ' non-negative InfoPropsAct. The product then uses InfoMaxVal at ScenIdx, so a
            ' proportion of 0.5 and a maximum of 40 gives 20.
            If _looks(0).InfoMaxVal(ScenCtr) > 0 And _looks(0).InfoPropsAct(ScenCtr) >= 0 Then Delta = _looks(0).InfoPropsAct(ScenCtr) * _looks(0).InfoMaxVal(ScenIdx)
            ColCt += 1 '4

            _rowValues(ColCt) = ListSamples.FormatNumberValue(Delta, _maxValueFormat)

            ColCt += 1 '5

            _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.InfoVal(ScenCtr), _maxValueFormat)

            ColCt += 1 '6
            _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.N1(ScenCtr), _nFormat)

            ColCt += 1 '7

            _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.N2(ScenCtr), _nFormat)

            ColCt += 1 '8

            _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.Sig1Stg(ScenCtr), _stdDevFormat)

            ColCt += 1 '9

            _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.Sig2Stg(ScenCtr), _stdDevFormat)

            ColCt += 1 '10

            _rowValues(ColCt) = TempStr & ListSamples.FormatNumberValue(.df(ScenCtr), _dfFormat)

            RowCtr += 1

            ' All ten columns are sent.
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _sheet, "", 0)

         End With
      Next
      ' A footer is added when later groups remain, or when the last group is reached with all
      ' looks completed. Any other case, such as reaching the last group before _completedLooks
      ' equals _groupCount, gets no footer.
      If ScenIdx < _groupCount Then
         AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _sheet, 0)
      ElseIf ScenIdx = _groupCount And _groupCount = _completedLooks Then
         AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _sheet, 0)
      End If
      ' Same layout call as the means table, applied after the footer.
      AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

   End Sub

End Class
End Namespace
