' Writes a per-point table for the group at index Dataset.ColumnCount. For each iteration it
' formats five values: the x value, the group's data value, the scaled value and two plot values.
' When bounds are shown, it writes a header block once and then appends one row per point. Points
' whose data value equals the -1.7E+308 marker are left out of the table. Separately, when EndRow
' is set, every point advances StartRow and copies selected values into the active proc-data slots
' 21 to 25, after which the block gets its keep-together layout.
Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

   Private Sub WriteReport2()
      Dim wei As AnalysisModels.WeibullGroupType()
      Dim Dist As Integer

      GroupIndex = Dataset.ColumnCount

      HeaderRowCount = 0

      wei = Dataset.Groups
      SampleCount = wei(GroupIndex).wMLE.M
      ' If the group's MLE count is zero, nothing is written, not even the notes line below.
      If SampleCount = 0 Then Exit Sub

      StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(82))

      For PointIndex = 1 To Dataset.Iterations
         ' RowValues is rebuilt for each point, and only indexes 1 to 5 are filled.
         ReDim RowValues(5)
         RowValues(1) = ListSamples.FormatNumberValue(DataMatrix(0, PointIndex), Dataset.Footnote)
         RowValues(2) = ListSamples.FormatNumberValue(DataMatrix(GroupIndex, PointIndex), ValueFormat)
         RowValues(3) = ListSamples.FormatNumberValue(_scaleMatrix(GroupIndex, PointIndex), ValueFormat)

         ' The -1.7E+308 value marks a point without data. Such a point gets no plot columns and
         ' no table row, but it still reaches the storage step below.
         If DataMatrix(GroupIndex, PointIndex) <> -1.7E+308 Then

            RowValues(4) = ListSamples.FormatNumberValue(PlotY(GroupIndex, PointIndex), ValueFormat)
            RowValues(5) = ListSamples.FormatNumberValue(PlotZ(GroupIndex, PointIndex), ValueFormat)

            If _showBounds Then

               ' A zero HeaderRowCount means the header has not been written yet, so the title and
               ' column captions are emitted only before the first written row.
               If HeaderRowCount = 0 Then
                  HeaderText = Labels(82)
                  ' With a single last row, the title omits the shape label and the group name.
                  If Dataset.LastRow = 1 Then
                     HeaderText = StringTable.ReadString(1052746) + HeaderText
                  Else
                     HeaderText = StringTable.ReadString(1052746) + HeaderText + StringTable.ReadString(938334) + ShapeLabels(Dataset.Order) + StringTable.ReadString(566560) + _groupNames(GroupIndex)

                  End If
                  AutoReportModule.SetReportTitleOnly(HeaderText, 0, CurrentHeType)
                  ' The threshold line appears only when the MLE threshold is nonzero.
                  If wei(GroupIndex).wMLE.Threshold.Value <> 0.0# Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1052613) + CStr(wei(GroupIndex).wMLE.Threshold.Value), 0, CurrentHeType, 3)

                  HeaderText = ""
                  AutoReportModule.ApplyRulerJustifications(Rulers(9), CurrentHeType)
                  ' Four caption lines are filled, so the arrays are sized to 4 and read from
                  ' index 1.
                  FailureCount = 4

                  ReDim FirstColumn(FailureCount)
                  ReDim SecondColumn(FailureCount)
                  ReDim ThirdColumn(FailureCount)
                  ReDim FourthColumn(FailureCount)
                  ReDim ValuesColumnC(FailureCount)
                  WeibullCalculator.FillTitleWords(0, "", "", DistTitle, FirstColumn)
                  WeibullCalculator.FillTitleWords(0, StringTable.ReadString(204259), "", LegendTitle, SecondColumn)
                  WeibullCalculator.FillTitleWords(0, StringTable.ReadString(1052777), "", LegendTitle, ThirdColumn)
                  WeibullCalculator.FillTitleWords(3, ReportPrefix + StringTable.ReadString(938485), StringTable.ReadString(1052674), LegendTitle, FourthColumn)
                  WeibullCalculator.FillTitleWords(3, ReportPrefix + StringTable.ReadString(938500), StringTable.ReadString(1052674), LegendTitle, ValuesColumnC)

                  For LineIndex = 1 To FailureCount
                     ' A caption line that is empty in all five columns is skipped.
                     If Len(FirstColumn(LineIndex) & SecondColumn(LineIndex) & ThirdColumn(LineIndex) & FourthColumn(LineIndex) & ValuesColumnC(LineIndex)) > 0 Then AutoReportModule.Invoke(FirstColumn(LineIndex), 0, SecondColumn(LineIndex), 0, ThirdColumn(LineIndex), 0, FourthColumn(LineIndex), 0, ValuesColumnC(LineIndex), 0, CurrentHeType)
                  Next LineIndex

                  ' The counter restarts from the anchored sheet setting and is then incremented
                  ' per row, so the header block is not repeated while the counter stays nonzero.
                  HeaderRowCount = GlobalSettings.CurrentSheetFormat.Anchored
               End If

               AutoReportModule.AppendValues(RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)

               HeaderRowCount += 1
            End If

         End If
         If EndRow Then
            ' StartRow advances for every point, including points that wrote no table row.
            StartRow += 1
            If GlobalSettings.CurrentProcDataStorage.Active Then
               ' Slots 21 to 24 store the x value, the cell value, the data value and PlotY, and
               ' each continues to the next slot. Slot 25 falls out of the Select and stores PlotZ
               ' in the line after it.
               For Dist = 21 To 25
                  If GlobalSettings.CurrentProcDataStorage.ItemIsActive(Dist) Then
                     Select Case Dist
                        Case 21 : ProcDataHelpers.StoreDouble(DataMatrix(0, PointIndex), StartRow, Dist, 0) : Continue For
                        Case 22 : ProcDataHelpers.StoreValue(CellValues(GroupIndex), StartRow, Dist, 0) : Continue For
                        Case 23 : ProcDataHelpers.StoreDouble(DataMatrix(GroupIndex, PointIndex), StartRow, Dist, 0) : Continue For
                        Case 24 : ProcDataHelpers.StoreDouble(PlotY(GroupIndex, PointIndex), StartRow, Dist, 0) : Continue For
                        Case 25
                        Case Else : Continue For
                     End Select
                     ProcDataHelpers.StoreDouble(PlotZ(GroupIndex, PointIndex), StartRow, Dist, 0)
                  End If
               Next Dist
            End If

         End If

      Next PointIndex

      ' The layout call runs once, after all rows have been appended.
      AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

   End Sub

End Class

End Namespace
