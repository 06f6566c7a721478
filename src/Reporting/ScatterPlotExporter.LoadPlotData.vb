' Reads each sample row that passes the display filter and loads its numeric values, raising
' negatives to zero. When boundaries are shown, each row is then sorted into excluded,
' supplementary or active by the value in its last extended column. A first pass over the samples
' sets a status flag, the active row count and the grand total. A second pass uses those flags to
' fill a contingency table. The table is transposed when there are fewer active rows than
' component columns, so it never has fewer rows than columns. Supplementary rows and columns
' become profiles whose slot 0 holds their mass against the active grand total, and a final step
' builds the margins and the proportion matrix.
Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotExporter

   Private Sub LoadPlotData()

      StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, ResourceStrings(34))

      ' Every counter and buffer is rebuilt on each call. Arrays are indexed from 1 with upper
      ' bound SampleCount, so slot 0 is either unused or, in the later tables, holds a total.
      RowCount = 0
      ExtraColumnCount = 0
      RowStatusFlags = New Integer(SampleCount) {}
      DataMatrix = New Double(ExtendedColumnCount, SampleCount) {}
      RawCellTexts = New String(SampleCount) {}
      ' ScaleTotal becomes the grand total of the component cells of active rows only. Every later
      ' mass and proportion is divided by it.
      ScaleTotal = 0.0#
      For LoopIndex = 1 To SampleCount
         ' The cancel check runs only on every fourth sample, which keeps its cost low on large
         ' inputs.
         If LoopIndex Mod 4 = 0 Then ChartHelpers.PollForCancel()
         ' -1 marks a row that fails the filter or cannot be read. Neither pass does anything with
         ' such rows.
         RowStatusFlags(LoopIndex) = - 1
         If _
            FilterEvaluator.CanShowRow(LoopIndex, True) = True Then

            ProcDataHelpers.LoadRowValuesOrBlank _
               (LoopIndex, ItemCursor _
               , ValueItems, DataRecords _
               , ReadStatus)

            ' Only a status of 0 counts as a successful read; any other value leaves the row
            ' flagged -1.
            If ReadStatus = 0 Then
               For RowIndex = 1 To ExtendedColumnCount

                  ' A non-numeric cell is skipped and keeps the 0 the new array started with, so
                  ' it adds nothing to any total.
                  If _
                     IsNumeric(DataRecords _
                     (ValueItems(RowIndex).VarNo)) _
                     Then

                     DataMatrix(RowIndex, _
                        LoopIndex) = SpecialFunctions.ToDouble _
                        (DataRecords _
                        (ValueItems(RowIndex).VarNo))

                     ' Raising negatives to zero keeps every cell non-negative, so the totals
                     ' below are never negative and the later checks for a total above zero are
                     ' never fooled by mixed signs.
                     If _
                        DataMatrix _
                        (RowIndex, LoopIndex) < 0 _
                        Then

                        DataMatrix(RowIndex, _
                           LoopIndex) = 0

                     End If

                  End If

               Next RowIndex
               ' The row label is either a formatted value from the grouping variable or a fixed
               ' table string followed by the sample number.
               If HasGroupOption = 1 Then

                  RawCellTexts(LoopIndex) = _
                     ProcDataHelpers.FormatValue _
                     (DataRecords _
                     (ValueItems(ItemCursor).VarNo) _
                     , FactorDefinitions(1))

               Else
                  RawCellTexts(LoopIndex) = StringTable.ReadString(149689) _
                      & CStr(LoopIndex)
               End If

               ' The status comes from the last extended column, compared exactly as a Double. For
               ' example, 0 excludes the row, 2 makes it supplementary, and 1 or 3.5 makes it
               ' active. Without boundaries every read row is active.
               If ShowBoundary > 0 Then

                  Select Case _
                     DataMatrix _
                     (ExtendedColumnCount, LoopIndex)

                     Case 0.0#
                        RowStatusFlags(LoopIndex) = 0
                     Case 2.0#
                        RowStatusFlags(LoopIndex) = 2
                     Case Else
                        RowStatusFlags(LoopIndex) = 1
                  End Select

               Else

                  RowStatusFlags(LoopIndex) = 1

               End If

               ' Excluded rows are dropped here. Supplementary rows are only counted in
               ' ExtraColumnCount, so neither kind changes ScaleTotal or RowCount.
               Select Case RowStatusFlags _
                      (LoopIndex)

                  Case 0
                     Continue For
                  Case 2
                     ExtraColumnCount = _
                         ExtraColumnCount + 1
                     Continue For
                  Case Else
               End Select

               ' Only the first ComponentCount columns feed the grand total. Later columns are
               ' handled as supplementary columns in the second pass.
               For ColumnIndex = 1 To ComponentCount
                  ScaleTotal = _
                     ScaleTotal _
                     + DataMatrix _
                     (ColumnIndex, _
                     LoopIndex)
               Next ColumnIndex
               RowCount = _
                  RowCount + 1

            End If
         End If
      Next LoopIndex
      ' The orientation picks the longer side for the rows. For example, 3 active rows and 5
      ' components give GroupOrientation -1 and a 5 by 3 table with components as rows. The
      ' supplementary roles are exchanged to match, so supplementary columns become profile rows.
      If RowCount < _
         ComponentCount Then

         GroupOrientation = _
             - 1
         ExtendedRowCount = ComponentCount
         ColumnCount = RowCount

         ProfileRowCount = SupplementaryCount
         ProfileColumnCount = ExtraColumnCount

      Else

         GroupOrientation = 0
         ProfileRowCount = ExtraColumnCount
         ProfileColumnCount = SupplementaryCount

         ExtendedRowCount = RowCount
         ColumnCount = ComponentCount

      End If

      ' The tables are only allocated when both sides have at least two entries; the check before
      ' the margin step repeats this test, so nothing below touches unallocated arrays.
      If RowCount > 1 And ComponentCount > 1 Then

         ContingencyTable = New Double(ExtendedRowCount, ColumnCount) {}
         RowScaleFactors = New Double(ExtendedRowCount) {}
         ColumnInverseRoots = New Double(ColumnCount) {}
         CorrespondenceMatrix = New Double(ExtendedRowCount, ColumnCount) {}
         RowMasses = New Double(ColumnCount) {}
         ColumnProjections = New Double(ColumnCount, ColumnCount) {}
         NormalizedTable = New Double(ExtendedRowCount, ColumnCount) {}
         WeightedScoreMatrix = New Double(ExtendedRowCount, ColumnCount) {}
         ExtremaBounds = New Double(1, ColumnCount) {}
         ProjectionBounds = New Double(1, ColumnCount) {}
         RowProjections = New Double(ProfileRowCount, ColumnCount) {}
         ColumnScores = New Double(ProfileColumnCount, ColumnCount) {}
         TempColumnBuffer = New Double(0) {}
         ClusterAssignments = New Integer(0) {}
         RowProfileMatrix = New Double(ProfileRowCount, ColumnCount) {}
         ScaledColumnMatrix = New Double(ExtendedRowCount, ProfileColumnCount) {}
         ColumnDistances = New Double(ProfileColumnCount) {}
         ColumnSumSquares = New Double(ProfileRowCount) {}
         RowDistances = New Double(ExtendedRowCount) {}
         ColumnMasses = New Double(ColumnCount) {}
         SecondaryRowLabels = New String(ProfileRowCount) {}
         ColumnLabels = New String(ProfileColumnCount) {}
         PrimaryRowLabels = New String(ExtendedRowCount) {}
         RowLabels = New String(ColumnCount) {}
         ' The first ComponentCount original labels name the components and the rest name the
         ' supplementary columns. Which label array receives them follows the orientation.
         For RowIndex = 1 To ComponentCount + SupplementaryCount
            CurrentRowLabel = OriginalLabels(RowIndex)
            If GroupOrientation <> 0 Then
               If RowIndex <= ComponentCount Then
                  PrimaryRowLabels(RowIndex) = _
                      CurrentRowLabel
               Else
                  SecondaryRowLabels _
                       (RowIndex - ComponentCount) _
                          = CurrentRowLabel
               End If
            Else
               If RowIndex <= ComponentCount Then
                  RowLabels(RowIndex) = CurrentRowLabel
               Else
                  ColumnLabels(RowIndex - ComponentCount) _
                      = CurrentRowLabel
               End If
            End If
         Next RowIndex
         ' In the second pass RowIndex counts active rows in the same order as the first pass, so
         ' it ends at RowCount. ColumnGroupCount likewise ends at ExtraColumnCount.
         RowIndex = 0
         ColumnGroupCount = 0
         For LoopIndex = 1 To SampleCount

            If LoopIndex Mod 5 = 0 Then ChartHelpers.PollForCancel()

            Select Case RowStatusFlags(LoopIndex)

               Case 1

                  RowIndex = RowIndex + 1
                  If GroupOrientation <> 0 Then
                     RowLabels(RowIndex) = _
                         Trim(RawCellTexts(LoopIndex))

                  Else
                     PrimaryRowLabels(RowIndex) = _
                         Trim(RawCellTexts(LoopIndex))
                  End If

                  ' When transposed, the sample becomes a table column and each component a table
                  ' row.
                  For ColumnIndex = 1 To ComponentCount
                     If GroupOrientation <> 0 Then
                        ContingencyTable(ColumnIndex, RowIndex) = _
                            DataMatrix _
                            (ColumnIndex, LoopIndex)
                     Else
                        ContingencyTable(RowIndex, ColumnIndex) = _
                            DataMatrix _
                            (ColumnIndex, LoopIndex)
                     End If
                  Next ColumnIndex

               ' For a supplementary row, slot 0 first collects the sum of its component cells,
               ' and the cells themselves are stored beside it.
               Case 2
                  ColumnGroupCount = _
                      ColumnGroupCount + 1
                  If GroupOrientation <> 0 Then
                     ColumnLabels(ColumnGroupCount) = _
                         Trim(RawCellTexts(LoopIndex))
                  Else
                     SecondaryRowLabels(ColumnGroupCount) = _
                         Trim(RawCellTexts(LoopIndex))
                  End If

                  For ColumnIndex = 1 To ComponentCount
                     If GroupOrientation <> 0 Then
                        ScaledColumnMatrix(0, ColumnGroupCount) = _
                            ScaledColumnMatrix(0, ColumnGroupCount) _
                            + DataMatrix _
                            (ColumnIndex, LoopIndex)

                        ScaledColumnMatrix(ColumnIndex, ColumnGroupCount) = _
                            DataMatrix _
                            (ColumnIndex, LoopIndex)
                     Else
                        RowProfileMatrix(ColumnGroupCount, 0) = _
                            RowProfileMatrix(ColumnGroupCount, 0) _
                            + DataMatrix _
                            (ColumnIndex, LoopIndex)

                        RowProfileMatrix(ColumnGroupCount, ColumnIndex) = _
                            DataMatrix _
                            (ColumnIndex, LoopIndex)
                     End If
                  Next ColumnIndex
                  ' Each cell is divided by the row's total to give a profile. A row whose total
                  ' is 0 is skipped and stays all zeros, which avoids a division by zero.
                  For ColumnIndex = 1 To ComponentCount
                     If GroupOrientation <> 0 Then
                        If ScaledColumnMatrix(0, ColumnGroupCount) > 0 Then _
                            ScaledColumnMatrix(ColumnIndex, ColumnGroupCount) = _
                            ScaledColumnMatrix(ColumnIndex, ColumnGroupCount) _
                            / ScaledColumnMatrix(0, ColumnGroupCount)
                     Else
                        If RowProfileMatrix(ColumnGroupCount, 0) > 0 Then _
                            RowProfileMatrix(ColumnGroupCount, ColumnIndex) = _
                            RowProfileMatrix(ColumnGroupCount, ColumnIndex) _
                            / RowProfileMatrix(ColumnGroupCount, 0)
                     End If
                  Next ColumnIndex
                  ' Slot 0 is turned from a raw total into a mass. For example, a supplementary
                  ' row total of 6 with ScaleTotal 60 gives 0.1, while its cells were already
                  ' divided by 6.
                  If GroupOrientation <> 0 Then
                     ScaledColumnMatrix(0, ColumnGroupCount) = _
                         ScaledColumnMatrix(0, ColumnGroupCount) _
                        / ScaleTotal
                  Else
                     RowProfileMatrix(ColumnGroupCount, 0) = _
                         RowProfileMatrix(ColumnGroupCount, 0) _
                         / ScaleTotal
                  End If

            End Select
            ' Supplementary columns are filled from active rows only. RowIndex was already
            ' advanced in the active case above, so it points at this row's slot.
            If SupplementaryCount > 0 Then
               If RowStatusFlags(LoopIndex) = 1 Then

                  For ColumnIndex = 1 To SupplementaryCount

                     If GroupOrientation <> 0 Then
                        RowProfileMatrix(ColumnIndex, 0) = _
                            RowProfileMatrix(ColumnIndex, 0) _
                            + DataMatrix _
                            (ColumnIndex + ComponentCount, LoopIndex)
                        RowProfileMatrix(ColumnIndex, RowIndex) = _
                            DataMatrix _
                            (ColumnIndex + ComponentCount, LoopIndex)
                     Else
                        ScaledColumnMatrix(0, ColumnIndex) = _
                            ScaledColumnMatrix(0, ColumnIndex) _
                            + DataMatrix _
                            (ColumnIndex + ComponentCount, _
                            LoopIndex)
                        ScaledColumnMatrix(RowIndex, ColumnIndex) = _
                            DataMatrix _
                            (ColumnIndex + ComponentCount, _
                            LoopIndex)
                     End If
                  Next ColumnIndex
               End If
            End If
         Next LoopIndex
         ' Supplementary columns can only be normalised after all rows are summed. RowCount here
         ' is still the count of active samples, since the swap has not yet happened.
         For ColumnIndex = 1 To SupplementaryCount
            For RowIndex = 1 To RowCount

               If GroupOrientation <> 0 Then
                  If _
                     RowProfileMatrix(ColumnIndex, 0) > 0 _
                     Then

                     RowProfileMatrix(ColumnIndex, _
                        RowIndex) = _
                        RowProfileMatrix(ColumnIndex, _
                        RowIndex) / _
                        RowProfileMatrix(ColumnIndex, 0)

                  End If
               Else
                  If ScaledColumnMatrix(0, ColumnIndex) > 0 _
                  Then

                     ScaledColumnMatrix(RowIndex, _
                        ColumnIndex) = _
                        ScaledColumnMatrix(RowIndex, _
                        ColumnIndex) / _
                        ScaledColumnMatrix(0, ColumnIndex)
                  End If
               End If
            Next RowIndex
            ' As with supplementary rows, the column total is divided by ScaleTotal so it becomes
            ' a mass against the active grand total.
            If GroupOrientation <> 0 Then

               RowProfileMatrix(ColumnIndex, 0) = _
                   RowProfileMatrix(ColumnIndex, 0) / _
                   ScaleTotal
            Else
               ScaledColumnMatrix(0, ColumnIndex) = _
                   ScaledColumnMatrix(0, ColumnIndex) / _
                   ScaleTotal
            End If
         Next ColumnIndex
         ' After the swap, RowCount and ComponentCount match the table's row and column counts.
         ' The supplementary counts also follow the orientation, so later code can ignore it.
         If GroupOrientation <> 0 Then
            SpecialFunctions.Swap(RowCount, ComponentCount)
            SpecialFunctions.Swap(ExtraColumnCount, SupplementaryCount)
         End If
      End If

      ChartHelpers.PollForCancel()

      ' With fewer than two rows or columns there is no table to work on, and the arrays above may
      ' not exist.
      If RowCount < 2 Or ComponentCount < 2 Then Exit Sub

      ' Row 0 and column 0 of both tables collect the column and row margins. For example, a table
      ' of 2, 3 over 1, 4 with ScaleTotal 10 gives proportions of .2, .3 over .1, .4. The row
      ' margins are .5 and .5 and the column margins are .3 and .7.
      For RowIndex = 1 To RowCount
         For ColumnIndex = 1 To ComponentCount
            ContingencyTable(0, ColumnIndex) = _
                ContingencyTable(0, ColumnIndex) + _
                ContingencyTable(RowIndex, _
                ColumnIndex)

            ContingencyTable(RowIndex, 0) = _
                ContingencyTable(RowIndex, 0) + _
                ContingencyTable(RowIndex, _
                ColumnIndex)

            CorrespondenceMatrix(RowIndex, _
                ColumnIndex) = _
                ContingencyTable(RowIndex, _
                ColumnIndex) / ScaleTotal
            CorrespondenceMatrix(RowIndex, 0) = _
                CorrespondenceMatrix(RowIndex, 0) + _
                CorrespondenceMatrix(RowIndex, _
                ColumnIndex)
            CorrespondenceMatrix(0, ColumnIndex) = _
                CorrespondenceMatrix(0, ColumnIndex) + _
                CorrespondenceMatrix(RowIndex, _
                ColumnIndex)
         Next ColumnIndex
      Next RowIndex

   End Sub
End Class
End Namespace
