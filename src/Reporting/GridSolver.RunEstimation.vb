' Fits a linear model from row data in stages that share the class's arrays. RunEstimation streams
' every row with a usable value, keeping running means in DoubleArray21 and the upper triangle of
' centred cross-product sums in DoubleMatrix4, then copies them into the working matrix
' DoubleMatrix3. SweepPivot applies the sweep operator to DoubleMatrix3 on pivot IndexCursor.
' BackSolve turns BackupMatrix entries and the means into _weights, with the intercept in slot 0.
' RunEstimation must run first because it sizes the arrays the others index, and the last slot,
' Int61, holds each row's DoubleArray7 value.
Namespace Reporting

    Partial Friend NotInheritable Class GridSolver

        ' Accumulates the running means and the weighted sums of squares over all rows.
        Private Sub RunEstimation()
            ' The last diagonal cell's storage coordinates go to Int60 and ColumnAnchor for use at
            ' the end; the second call yields the bounds that size the triangular matrices below.
            MatrixPrintHelpers.MapTriangularIndex(Int61, Int61, Int60, ColumnAnchor)
            MatrixPrintHelpers.MapTriangularIndexSafe(Int61, Int61, Int36, Int35)
            ReDim DoubleArray25(Int61)
            ReDim DoubleMatrix4(Int36, Int35)
            ReDim DoubleArray21(Int61)
            ReDim Flags(Int61)
            ReDim DoubleMatrix3(Int36, Int35)
            ReDim BackupMatrix(Int36, Int35)
            ReDim DoubleArray26(Int83)
            ' Double27 counts accepted rows and is the n in the running updates.
            Double27 = 0

            For Int34 = 1 To Int66
                ' Every 1000 rows the loop checks for cancellation and writes progress to the
                ' notes box.
                If Int34 Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1366110) & CStr(Int34))
                End If
                Int75 = IntArray5(Int34)
                ' A value of -1.7E+308 marks a row with no usable value; such rows are skipped and
                ' do not count toward n.
                If DoubleArray7(Int34) <> -1.7E+308 Then
                    ProcDataHelpers.LoadRowValuesOrBlank(Int75, Int85, _variables, ObjectArray2, Int33)
                    ' The row's value sits in the last slot, Int61, so it is centred and
                    ' cross-multiplied like every other variable.
                    DoubleArray25(Int61) = DoubleArray7(Int34)
                    If DoubleArray7(Int34) <> -1.7E+308 Then
                        LoadValues()
                        ApplyFactors()
                        Double27 += 1
                        For Int103 = 1 To Int61
                            Double26 = DoubleArray25(Int103)
                            ' One-pass update: Double25 is (x - oldMean)/n and Double24 is
                            ' (n-1)/n·(x - oldMean), so each upper-triangle cell gains
                            ' (n-1)/n·dx_i·dx_j. Means must still be old here, which is why
                            ' DoubleArray21 changes only after the inner loop. Example: values 2
                            ' then 4 give mean 2, then Double25 = 1, Double24 = 1, sum += 1·2 = 2
                            ' and mean 3, matching (2-3)²+(4-3)².
                            If Double27 > 1 Then
                                Double25 = (Double26 - DoubleArray21(Int103)) / Double27
                                Double24 = (Double27 - 1) * Double25
                                For Int32 = Int103 To Int61
                                    MatrixPrintHelpers.MapTriangularIndex(Int32, Int103, Int52, ColumnIndex)
                                    DoubleMatrix4(Int52, ColumnIndex) = DoubleMatrix4(Int52, ColumnIndex) + Double24 * (DoubleArray25(Int32) - DoubleArray21(Int32))
                                Next
                            Else
                                ' On the first row the mean becomes the value itself and no cross
                                ' products are added.
                                Double25 = (Double26 - DoubleArray21(Int103)) / Double27
                            End If
                            DoubleArray21(Int103) = DoubleArray21(Int103) + Double25
                        Next
                    End If
                End If
            Next

            ChartHelpers.PollForCancel()
            ' Int31 keeps the accepted row count as an integer.
            Int31 = CInt(Double27)

            ' Clear values that are effectively zero and copy to the working matrix.
            For Int54 = 1 To Int61
                For ColumnCursor = Int54 To Int61
                    MatrixPrintHelpers.MapTriangularIndex(Int54, ColumnCursor, Int52, ColumnIndex)
                    ' Magnitudes below GlobalSettings.ChartScale are zeroed before copying, so
                    ' both matrices start identical.
                    If Math.Abs(DoubleMatrix4(Int52, ColumnIndex)) < GlobalSettings.ChartScale Then
                        DoubleMatrix4(Int52, ColumnIndex) = 0
                    End If
                    DoubleMatrix3(Int52, ColumnIndex) = DoubleMatrix4(Int52, ColumnIndex)
                Next
            Next
            ' Double23 keeps the centred sum of squares of the last variable, taken before any
            ' sweep alters DoubleMatrix3.
            Double23 = DoubleMatrix3(Int60, ColumnAnchor)
        End Sub

        ' Solves for the coefficients and the intercept.
        Private Sub BackSolve()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(19))
            ' Slot 0 holds the intercept and starts at the mean of the Int61 variable.
            ReDim _weights(Dimension)
            _weights(0) = DoubleArray21(Int61)

            ' Back substitution from the last variable down, skipping variables whose IntArray8
            ' entry is below 0. A diagonal at or below ChartScale is zeroed and leaves the weight
            ' 0; otherwise the weight is the Int61 entry over the diagonal, less each later solved
            ' weight times its entry over the diagonal.
            For Int103 = Dimension To 1 Step -1
                If IntArray8(Int103) > -1 Then
                    MatrixPrintHelpers.MapTriangularIndex(Int103, Int103, Int30, Int29)
                    _weights(Int103) = 0
                    If BackupMatrix(Int30, Int29) <= GlobalSettings.ChartScale Then
                        BackupMatrix(Int30, Int29) = 0
                    Else
                        MatrixPrintHelpers.MapTriangularIndex(Int61, Int103, Int52, ColumnIndex)
                        _weights(Int103) = BackupMatrix(Int52, ColumnIndex) / BackupMatrix(Int30, Int29)
                        If Int103 <> Dimension Then
                            Int54 = Int103 + 1
                            For FirstDigit = Int54 To Dimension
                                If IntArray8(FirstDigit) > -1 Then
                                    MatrixPrintHelpers.MapTriangularIndex(FirstDigit, Int103, Int28, Int27)
                                    _weights(Int103) = _weights(Int103) - _weights(FirstDigit) * BackupMatrix(Int28, Int27) / BackupMatrix(Int30, Int29)
                                End If
                            Next
                        End If
                    End If
                End If
            Next

            ChartHelpers.PollForCancel()

            ' For each included variable, the weight is set to its Int61-row entry of BackupMatrix
            ' and weight times mean leaves the intercept, so b0 = mean of Int61 minus the sum of
            ' b_k·mean_k; for example mean 10 with one weight 2 on mean 3 gives 4.
            For Int103 = 1 To Dimension
                If IntArray8(Int103) > -1 Then
                    MatrixPrintHelpers.MapTriangularIndex(Int61, Int103, Int28, Int27)
                    _weights(Int103) = BackupMatrix(Int28, Int27)
                    _weights(0) = _weights(0) - _weights(Int103) * DoubleArray21(Int103)
                End If
            Next
        End Sub

        ' Sweeps the working matrix on the current pivot.
        Private Sub SweepPivot()
            MatrixPrintHelpers.MapTriangularIndex(IndexCursor, IndexCursor, Int26, Int25)
            Double22 = DoubleMatrix3(Int26, Int25)
            ' A pivot below ChartScale counts as singular: String6 gets the message and the matrix
            ' and Flags stay unchanged.
            If Double22 < GlobalSettings.ChartScale Then
                String6 = _messages(30)
                Exit Sub
            End If

            ' Every included entry of the pivot column, diagonal included, is divided by the pivot
            ' d.
            For Int103 = 1 To Int61
                If IntArray8(Int103) > -1 Then
                    MatrixPrintHelpers.MapTriangularIndex(Int103, IndexCursor, Int24, Int23)
                    DoubleMatrix3(Int24, Int23) = DoubleMatrix3(Int24, Int23) / Double22
                End If
            Next

            ' Each other included entry (i, j) with j ≥ i then loses M(i,k)·M(k,j)/d; Double20 = d
            ' times the divided entry restores M(i,k). Example: d = 4, M(i,k) = 2, M(j,k) = 6,
            ' M(i,j) = 5 gives 5 - 2·6/4 = 2.
            For Int103 = 1 To Int61
                If IntArray8(Int103) > -1 AndAlso Int103 <> IndexCursor Then
                    MatrixPrintHelpers.MapTriangularIndex(Int103, IndexCursor, Int24, Int23)
                    Double21 = DoubleMatrix3(Int24, Int23)
                    ' Entries linking variables with different Flags values change sign when they
                    ' lie after the pivot; the same test is applied to the second factor below.
                    If Flags(IndexCursor) <> Flags(Int103) AndAlso IndexCursor < Int103 Then
                        Double21 = -Double21
                    End If
                    Double20 = Double22 * Double21
                    For FirstDigit = Int103 To Int61
                        If IntArray8(FirstDigit) > -1 Then
                            MatrixPrintHelpers.MapTriangularIndex(Int103, FirstDigit, Int52, ColumnIndex)
                            If FirstDigit <> IndexCursor Then
                                MatrixPrintHelpers.MapTriangularIndex(FirstDigit, IndexCursor, Int22, Int21)
                                Double19 = DoubleMatrix3(Int22, Int21)
                                If Flags(IndexCursor) <> Flags(FirstDigit) AndAlso FirstDigit < IndexCursor Then
                                    Double19 = -Double19
                                End If
                                DoubleMatrix3(Int52, ColumnIndex) = DoubleMatrix3(Int52, ColumnIndex) - Double20 * Double19
                            End If
                        End If
                    Next
                    ' Column entries above the pivot are negated once their row is updated.
                    If Int103 < IndexCursor Then
                        DoubleMatrix3(Int24, Int23) = -DoubleMatrix3(Int24, Int23)
                    End If
                End If
            Next

            ' The pivot becomes 1/d and its flag toggles between 0 and 1, which feeds the sign
            ' tests on later sweeps.
            DoubleMatrix3(Int26, Int25) = 1 / Double22
            If Flags(IndexCursor) = 0 Then
                Flags(IndexCursor) = 1
            Else
                Flags(IndexCursor) = 0
            End If
        End Sub

    End Class

End Namespace
