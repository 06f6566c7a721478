Namespace Reporting
    Partial Friend NotInheritable Class GridSolver

        Private Sub Solve()
            ReDim DoubleArray23(Capacity)
            ReDim DoubleArray24(Capacity)  'pivts
            'test for singularity
            ChartHelpers.PollForCancel()

            ActiveCount = 0
            For _cellCounter = 1 To Capacity
                For Int54 = 1 To Int61
                    'get the pivot
                    Flags(Int54) = 1
                    ' Restores the upper triangle from BackupMatrix before each term, so every
                    ' term's sweeps start from the unswept matrix instead of piling onto the
                    ' previous term's.
                    For ColumnCursor = Int54 To Int61
                        MatrixPrintHelpers.MapTriangularIndex(Int54, ColumnCursor, Int52, ColumnIndex)
                        DoubleMatrix3(Int52, ColumnIndex) = BackupMatrix(Int52, ColumnIndex)
                    Next ColumnCursor
                Next Int54

                For IndexCursor = 1 To Dimension
                    'make sure we are not using a redundant source
                    If IntArray8(IndexCursor) > -1 Then
                        ' Only four-character codes are read; characters 1 and 3 each give one
                        ' digit. A non-numeric digit makes Val return 0, which never matches a
                        ' term index starting at 1.
                        If Len(Codes(IndexCursor)) = 4 Then

                            Int50 = CInt(Val(Mid(Codes(IndexCursor), 1, 1)))
                            Int49 = CInt(Val(Mid(Codes(IndexCursor), 3, 1)))
                            If Int50 = _cellCounter Or Int49 = _cellCounter Then
                                SweepPivot()
                                ' Counts how many sweeps this term caused; the ReDim above starts
                                ' every count at zero.
                                DoubleArray24(_cellCounter) = DoubleArray24(_cellCounter) + 1#
                            End If

                        End If
                    End If
                Next IndexCursor

                'now see if it is zero and set this variable
                DoubleArray23(_cellCounter) = Math.Abs(DoubleMatrix3(Int60, ColumnAnchor) - BackupMatrix(Int60, ColumnAnchor))
                ' A pivot change smaller than GlobalSettings.ChartScale is treated as singular.
                If DoubleArray23(_cellCounter) < GlobalSettings.ChartScale Then
                    'system can't handle a zero pivot set to zero
                    DoubleArray23(_cellCounter) = 0#
                End If
            Next _cellCounter


            Double66 = DoubleMatrix4(Int60, ColumnAnchor)

            'get nsal column
            Double64 = DoubleArray10(Dimension + 1)

            'need to get the df full model
            Double63 = Int66 - 1 - Int65

            'df under
            Double62 = Int48

            'we are testing only one variable
            Double61 = Double63 - Double62

            ' With no degrees of freedom left the mean square stays 0 rather than dividing by
            ' zero.
            If Double61 > 0 Then

                ' Adding 0.01 before Int stops a df stored as, say, 2.9999 from truncating to 2.
                Double60 = Double64 / Int(Double61 + 0.01)
            Else
                Double60 = 0#
            End If

            ' Full-model df, e.g. Int66 = 20 and Int65 = 3 gives 20 - 1 - 3 = 16.
            If Double63 > 0 Then
                Double59 = Double66 / Double63
            Else
                Double59 = 0#
            End If

            'get SSE just used for test It SSE different from current error
            'if it is then we have a problem in the numbers
            Double58 = Double66 - Double64
            'get SSR sub model to perform R2
            Double56 = Double64 - Double57
            'make sure whats left over is SSE is R2 test
            Double54 = Double61 - Double55
            'R2 test for sub model
            If Double55 > 0 Then
                ' Guarded so a zero df gives 0, not a division error.
                Double53 = Double57 / Double55
            Else
                Double53 = 0#
            End If
        End Sub

    End Class
End Namespace
