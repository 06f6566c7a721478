' Computes correlations between a first block of ItemCount variables and the SampleLimit variables
' that follow it, then removes the influence of supplementary variables from a correlation table.
' ComputeCorrelations makes two passes over the filtered records. The first pass sums values to
' get means. The second accumulates squared deviations and cross-products, which are then scaled
' into coefficients, and it leaves standard deviations in ColumnSquares. RunSweep rewrites RawData
' in place, and each step reads values already adjusted by the step before it.
Namespace Reporting
Partial Friend NotInheritable Class FactorAnalysis

    Private Sub ComputeCorrelations()
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(10))
        ' Holds one record's values as Double. They are not centred here; the deviations are taken
        ' from them below.
        ReDim CenteredValues(ColumnCount)
        For ColumnPointer = 1 To RecordCount
            If ColumnPointer Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) + CStr(ColumnPointer))
            End If
            ' Rows that fail the filter or the read (nonzero ReadStatus) are skipped by the same
            ' tests in both passes, so the means and the deviation sums cover one set of rows.
            If FilterEvaluator.CanShowRow(ColumnPointer, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(ColumnPointer, ColumnCount, ValueTypes, DataRows, ReadStatus)
                If ReadStatus = 0 Then
                    ObservationTotal += 1
                    For RowIndex = 1 To ItemCount
                        ' The mean and sum arrays are added onto rather than assigned, so they
                        ' must be zero on entry.
                        ColumnMeans(RowIndex) = ColumnMeans(RowIndex) + DataRows(ValueTypes(RowIndex).VarNo)
                    Next
                    For ObservationCursor = 1 To SampleLimit
                        ' Second-block variables occupy ValueTypes entries ItemCount+1 to
                        ' ItemCount+SampleLimit.
                        PairIndex = ObservationCursor + ItemCount
                        RowMeans(ObservationCursor) = RowMeans(ObservationCursor) + DataRows(ValueTypes(PairIndex).VarNo)
                    Next
                End If
            End If
        Next
        ' With fewer than two rows, the n-1 divisor below would be zero or negative. The method
        ' exits with the sums left undivided.
        If ObservationTotal < 2 Then
            ErrorText = MessageTable(12)
            Exit Sub
        End If

        For RowIndex = 1 To ItemCount
            ColumnMeans(RowIndex) = ColumnMeans(RowIndex) / ObservationTotal
        Next
        For ObservationCursor = 1 To SampleLimit
            RowMeans(ObservationCursor) = RowMeans(ObservationCursor) / ObservationTotal
        Next
        ChartHelpers.PollForCancel()

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(11))
        For ColumnPointer = 1 To RecordCount
            If ColumnPointer Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(946235) + CStr(ColumnPointer))
            End If
            If FilterEvaluator.CanShowRow(ColumnPointer, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(ColumnPointer, ColumnCount, ValueTypes, DataRows, ReadStatus)
                If ReadStatus = 0 Then
                    For ColumnCursor = 1 To ColumnCount
                        CenteredValues(ColumnCursor) = CDbl(DataRows(ValueTypes(ColumnCursor).VarNo))
                    Next
                    For RowIndex = 1 To ItemCount
                        Difference = CenteredValues(RowIndex) - ColumnMeans(RowIndex)
                        ColumnSquares(RowIndex) = ColumnSquares(RowIndex) + Difference * Difference
                    Next
                    For ObservationCursor = 1 To SampleLimit
                        DifferenceB = CenteredValues(ObservationCursor + ItemCount) - RowMeans(ObservationCursor)
                        RowSquares(ObservationCursor) = RowSquares(ObservationCursor) + DifferenceB * DifferenceB
                    Next
                    For RowIndex = 1 To ItemCount
                        For ObservationCursor = 1 To SampleLimit
                            Difference = CenteredValues(RowIndex) - ColumnMeans(RowIndex)
                            DifferenceB = CenteredValues(ObservationCursor + ItemCount) - RowMeans(ObservationCursor)
                            ' CorrelationMatrix is indexed (second-block variable, first-block
                            ' variable).
                            CorrelationMatrix(ObservationCursor, RowIndex) = CorrelationMatrix(ObservationCursor, RowIndex) + Difference * DifferenceB
                        Next
                    Next
                End If
            End If
        Next

        ReDim RowMeans(0)
        For RowIndex = 1 To ItemCount
            For ObservationCursor = 1 To SampleLimit
                LeftValue = ColumnSquares(RowIndex)
                RightValue = RowSquares(ObservationCursor)
                ' Dividing the cross-product by the root of both squared-deviation sums gives
                ' Pearson's r. A near-zero product, meaning a constant variable, yields 0 instead.
                If LeftValue * RightValue > Tolerance Then
                    CorrelationMatrix(ObservationCursor, RowIndex) = CorrelationMatrix(ObservationCursor, RowIndex) / Math.Sqrt(LeftValue * RightValue)
                Else
                    CorrelationMatrix(ObservationCursor, RowIndex) = 0.0
                End If
            Next
            ' This turns the sum into a sample standard deviation. For example, values 1, 2, 3
            ' give a sum of 2, and sqrt(2/2) = 1.
            ColumnSquares(RowIndex) = Math.Sqrt(ColumnSquares(RowIndex) / (ObservationTotal - 1))
        Next
        ChartHelpers.PollForCancel()
    End Sub

    Private Sub RunSweep()
        ' Controls are removed from the highest index down. Each later step therefore uses control
        ' correlations already adjusted for the earlier ones.
        For ColumnPointer = SupplementCount To 1 Step -1
            ChartHelpers.PollForCancel()
            ' The loop ranges stop just short of the control column ComponentCount+ColumnPointer
            ' and the control row NumericCount+ColumnPointer, so the values being read are never
            ' overwritten during a step.
            ValueCount = ComponentCount + ColumnPointer - 1
            ClusterCount = NumericCount + ColumnPointer - 1
            For RowIndex = 1 To ValueCount
                For ObservationCursor = 1 To ClusterCount
                    Gamma = RawData(ObservationCursor, ColumnPointer + ComponentCount)
                    LowerBound = RawData(ObservationCursor, RowIndex)
                    Delta = RawData(ColumnPointer + NumericCount, RowIndex)
                    ' This is the first-order partial correlation (r - g*d) / sqrt((1-g²)(1-d²)).
                    ' For example, r=0.5, g=0.6 and d=0.4 give 0.26/sqrt(0.5376) ≈ 0.355.
                    UpperBound = LowerBound - Gamma * Delta
                    ResidualSum = 1.0 - Gamma * Gamma
                    Tally = 1.0 - Delta * Delta
                    Tally = ResidualSum * Tally
                    ' If either control correlation is ±1, the denominator vanishes and the entry
                    ' is set to 0.
                    If Tally > Tolerance Then
                        UpperBound /= Math.Sqrt(Tally)
                    Else
                        UpperBound = 0.0
                    End If
                    RawData(ObservationCursor, RowIndex) = UpperBound
                Next
            Next
        Next
    End Sub

End Class
End Namespace
