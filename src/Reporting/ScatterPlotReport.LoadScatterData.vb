' Builds the statistics behind a scatter-plot report in stages that share the class's fields.
' LoadScatterData walks each data row that passes the filter and accumulates weighted means,
' minima, maxima and a triangular store of centred cross-products in CrossProducts.
' ValidateVariables checks the chosen variables for repeats, unmatched numbers and near-zero
' spread, setting ColumnSelector to -1 on the first problem. ComputeCovariance scales the
' cross-products into a correlation matrix in DesignMatrix and passes it to EigenDecomposition.
' ValidateVariables and ComputeCovariance both read CrossProducts, so LoadScatterData must run
' before either.
Namespace Reporting
    Partial Friend NotInheritable Class ScatterPlotReport

        ''' <summary>
        ''' Turns the cross-products of the first FirstIndex variables into a symmetric matrix whose
        ''' entry (i, j) is cross(i, j) divided by the square root of cross(i, i) times cross(j, j).
        ''' </summary>
        Private Sub ComputeCovariance()
            ReDim DesignMatrix(FirstIndex, FirstIndex)
            ReDim ColumnSums(FirstIndex)
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, TextTable(16))
            For ReportRows = 1 To FirstIndex
                MatrixPrintHelpers.MapTriangularIndex(ReportRows, ReportRows, ReportColumns, ColumnWidth)
                If ReportRows Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' ColumnSums keeps each variable's own sum of squared deviations, clamped to zero
                ' when it is below GlobalSettings.ChartScale.
                MeanDelta = CrossProducts(ReportColumns, ColumnWidth)
                If MeanDelta < GlobalSettings.ChartScale Then
                    MeanDelta = 0
                End If
                ColumnSums(ReportRows) = MeanDelta
                For ColumnFlag = ReportRows To FirstIndex
                    MatrixPrintHelpers.MapTriangularIndex(ReportRows, ColumnFlag, RowOffset, ColumnOffset)
                    MatrixPrintHelpers.MapTriangularIndex(ColumnFlag, ColumnFlag, MinTicks, TickCount)
                    ' DegreesOfFreedom takes only the last diagonal cell, which is reached when
                    ' both loops are at FirstIndex.
                    If ReportRows = FirstIndex And ColumnFlag = FirstIndex Then
                        DegreesOfFreedom = CrossProducts(RowOffset, ColumnOffset)
                    End If
                    RangeHigh = CrossProducts(MinTicks, TickCount)
                    If RangeHigh < GlobalSettings.ChartScale Then
                        RangeHigh = 0
                    End If
                    ' Worked example: diagonals 4 and 9 give RangeLow = sqrt(36) = 6, so a
                    ' cross-product of 3 stores 0.5. On the diagonal the result is d / sqrt(d * d)
                    ' = 1.
                    RangeLow = MeanDelta * RangeHigh
                    If RangeLow < GlobalSettings.ChartScale Then
                        RangeLow = 0
                    Else
                        RangeLow = Math.Sqrt(RangeLow)
                    End If
                    SectionWeight = CrossProducts(RowOffset, ColumnOffset)
                    If Math.Abs(SectionWeight) < GlobalSettings.ChartScale Then
                        SectionWeight = 0
                    End If
                    ' When either variance was clamped to zero, RangeLow is 0 and the cell keeps
                    ' the zero from ReDim instead of dividing by zero. The lower triangle is
                    ' mirrored from the upper one.
                    If RangeLow > 0 Then
                        DesignMatrix(ReportRows, ColumnFlag) = SectionWeight / RangeLow
                        DesignMatrix(ColumnFlag, ReportRows) = DesignMatrix(ReportRows, ColumnFlag)
                    End If
                Next
            Next
            ChartHelpers.PollForCancel()
            ' The arrays passed with DesignMatrix to EigenDecomposition are freshly sized by
            ' SampleSize.
            ReDim RowWeights(SampleSize)
            ReDim InputMatrix(SampleSize, SampleSize)
            MatrixPrintHelpers.EigenDecomposition(SampleSize, 1, DesignMatrix, RowWeights, InputMatrix)
            ChartHelpers.PollForCancel()
        End Sub

        ''' <summary>
        ''' Any failed check shows a message box, sets ColumnSelector to -1 and leaves at once, so
        ''' ColumnSelector still being 0 on return means every check passed.
        ''' </summary>
        Private Sub ValidateVariables()
            ColumnSelector = 0
            Subtitle = StringTable.ReadString(193410)
            Caption = StringTable.ReadString(193410)
            ReDim GroupRows(LastIndex)
            For RowCursor = 1 To SampleSize
                SortedIndex(RowCursor) = 0
                GroupRows(RowCursor) = FactorsB(RowCursor).Var.VarNo
            Next
            For RowCursor = 1 To SampleSize
                ColumnIndex = GroupRows(RowCursor)
                CurrentRow = 0
                If RowCursor > 1 Then
                    ' Compares against the positions already resolved in SortedIndex, where a
                    ' match means the same variable number was chosen twice. Setting CellIndex
                    ' past the end stops the For loop early.
                    For CellIndex = 1 To RowCursor - 1
                        If FactorsB(SortedIndex(CellIndex)).Var.VarNo = ColumnIndex Then
                            CurrentRow = 1
                            CellIndex = RowCursor + 1
                        End If
                    Next
                End If
                If CurrentRow = 1 Then
                    MsgBox(TextTable(5) & StringTable.ReadString(50523) & ColumnIndex & StringTable.ReadString(50523) & TextTable(14), MsgBoxStyle.OkOnly)
                    ColumnSelector = -1
                    Exit Sub
                End If
                ' Records the first position in FactorsB that has this variable number, and the
                ' loop stops at that match. If SortedIndex stays 0, no position matched.
                For CellIndex = 1 To SampleSize
                    If ColumnIndex = FactorsB(CellIndex).Var.VarNo Then
                        SortedIndex(RowCursor) = CellIndex
                        CellIndex = SampleSize + 1
                    End If
                Next
                If SortedIndex(RowCursor) = 0 Then
                    MsgBox(TextTable(5) & StringTable.ReadString(50523) & ColumnIndex & StringTable.ReadString(50523) & TextTable(14), MsgBoxStyle.OkOnly)
                    ColumnSelector = -1
                    Exit Sub
                End If
            Next
            ChartHelpers.PollForCancel()
            ' A diagonal cross-product below GlobalSettings.ChartScale means the variable barely
            ' varies across the loaded rows, so that variable is rejected.
            For RowCursor = 1 To FirstIndex
                MatrixPrintHelpers.MapTriangularIndex(RowCursor, RowCursor, Level, ParamCount)
                If CrossProducts(Level, ParamCount) < GlobalSettings.ChartScale Then
                    MsgBox(TextTable(5) & StringTable.ReadString(50523) & FactorsB(RowCursor).Var.VarNo & StringTable.ReadString(50523) & TextTable(8), MsgBoxStyle.OkOnly)
                    ColumnSelector = -1
                    Exit Sub
                End If
            Next
            ChartHelpers.PollForCancel()
            ' Cell (FirstIndex, FirstIndex) is mapped twice, once through MapTriangularIndexSafe
            ' into ItemCount/SeriesCount and once through MapTriangularIndex into
            ' SectionCount/DisplayPage.
            MatrixPrintHelpers.MapTriangularIndexSafe(FirstIndex, FirstIndex, ItemCount, SeriesCount)
            ChartHelpers.PollForCancel()
            MatrixPrintHelpers.MapTriangularIndex(FirstIndex, FirstIndex, SectionCount, DisplayPage)
        End Sub

        ''' <summary>
        ''' Gathers weighted means, minima, maxima and centred cross-products in a single pass, so
        ''' the data never has to be read a second time.
        ''' </summary>
        Private Sub LoadScatterData()
            HasResults = 0
            Label1 = ""
            ' CrossProducts is sized from the indices of cell (LastIndex, LastIndex), the last
            ' cell of the triangular store.
            MatrixPrintHelpers.MapTriangularIndexSafe(LastIndex, (LastIndex), RowMax, ColumnMax)
            ReDim CrossProducts(RowMax, ColumnMax)
            ReDim ColumnMeans(LastIndex)
            ReDim FilteredIndex(LastIndex)
            ReDim MinValues(LastIndex)
            ReDim MaxValues(LastIndex)
            TotalCount = 0
            TotalWeight = 0
            ReDim DataValues(MaxRecords)
            ReDim RowIndexMap(DataRowCount)
            SelectedCount = 0
            LastRowIndex = 0
            For RowCursor = 1 To LastIndex
                ' Minima start at the largest value and maxima at the smallest, so the first
                ' loaded observation replaces both.
                MinValues(RowCursor) = 1.7E+308
                MaxValues(RowCursor) = -1.7E+308
            Next
            For RowNumber = 1 To DataRowCount
                If RowNumber Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & RowNumber)
                End If
                ' RowIndexMap records every row that passes the filter, including rows whose
                ' values then fail to load.
                If FilterEvaluator.CanShowRow(RowNumber, True) Then
                    SelectedCount = SelectedCount + 1
                    RowIndexMap(SelectedCount) = RowNumber
                    ProcDataHelpers.LoadRowValuesOrBlank(RowNumber, ValueColumn, ValueItems, DataValues, ErrorCode)
                    If ErrorCode = 0 Then
                        LastRowIndex = SelectedCount
                        If WeightColumn > 0 Then
                            CurrentWeight = CDbl(DataValues(WeightColumn))
                        Else
                            CurrentWeight = 1
                        End If
                        TotalCount = TotalCount + 1
                        TotalWeight += CurrentWeight
                        For RowCursor = 1 To LastIndex
                            CurrentObservation = CDbl(DataValues(FactorsB(RowCursor).Var.VarNo))
                            If CurrentObservation < MinValues(RowCursor) Then
                                MinValues(RowCursor) = CurrentObservation
                            End If
                            If CurrentObservation > MaxValues(RowCursor) Then
                                MaxValues(RowCursor) = CurrentObservation
                            End If
                            ' Incremental weighted update: Weight is the shift of the mean, and
                            ' Correction times the other variable's deviation from its old mean is
                            ' added to the cross-product. With unit weights, x = 4 then 6 gives
                            ' mean 4, then Weight = (6 - 4) / 2 = 1 and Correction = 1, so the
                            ' diagonal gains 2, the sum of squared deviations about the new mean
                            ' 5.
                            If TotalCount > 1 Then
                                Weight = CurrentWeight * (CurrentObservation - ColumnMeans(RowCursor)) / TotalWeight
                                Correction = (TotalWeight - CurrentWeight) * Weight
                                ' ColumnMeans for CurrentRow >= RowCursor still hold their old
                                ' values here, because each mean is updated only after this inner
                                ' loop. Moving that update earlier would change the formula.
                                For CurrentRow = RowCursor To LastIndex
                                    MatrixPrintHelpers.MapTriangularIndex(CurrentRow, RowCursor, RowOffset, ColumnOffset)
                                    CrossProducts(RowOffset, ColumnOffset) = CrossProducts(RowOffset, ColumnOffset) + Correction * (DataValues(FactorsB(CurrentRow).Var.VarNo) - ColumnMeans(CurrentRow))
                                Next
                            Else
                                ' On the first counted row TotalWeight equals CurrentWeight, so
                                ' Weight is the observation itself and the mean starts at that
                                ' value.
                                Weight = CurrentWeight * (CurrentObservation - ColumnMeans(RowCursor)) / TotalWeight
                            End If
                            ColumnMeans(RowCursor) = ColumnMeans(RowCursor) + Weight
                        Next
                    Else
                        ' A row that fails to load never enters the statistics. It still advances
                        ' LastRowIndex unless one of the first SampleSize variables holds the
                        ' -1.7E+308 marker or DBNull.
                        SkipFlag = 0
                        For RowCursor = 1 To SampleSize
                            If DataValues(FactorsB(RowCursor).Var.VarNo) = -1.7E+308 Then
                                SkipFlag = -1
                            End If
                            If IsDBNull(DataValues(FactorsB(RowCursor).Var.VarNo)) Then
                                SkipFlag = -1
                            End If
                        Next
                        If SkipFlag = 0 Then
                            LastRowIndex = SelectedCount
                        End If
                    End If
                End If
            Next
            ChartHelpers.PollForCancel()
            ValidCount = TotalCount
            ' Success needs at least one loaded row and a positive total weight; HasResults = -1
            ' is the Visual Basic True value. SelectedCount is then cut back to LastRowIndex, and
            ' Preserve keeps the contents of the trimmed RowIndexMap.
            If ValidCount > 0 And TotalWeight > 0 Then
                HasResults = -1
                SelectedCount = LastRowIndex
                ReDim Preserve RowIndexMap(SelectedCount)
            Else
                ErrorMessage = TextTable(34)
                Exit Sub
            End If
        End Sub

    End Class
End Namespace
