' Three steps of a weighted scatter report share this class's fields and must run in order.
' ReadInputData scans every row that passes the filter and accumulates weighted means, per-column
' ranges and a triangular cross-product matrix; it records the plotted row numbers in RowIndices
' and sets SkipFlag or ErrorMessage. WriteNotesAndResults re-reads those rows, computes a
' predicted value and a residual for each, and optionally stores both back into the processed
' data. WriteSummaryTable then prints one row per plotted item with its row number, observed,
' predicted and residual values.
Namespace Reporting
    Partial Friend NotInheritable Class ScatterReport

        Private Sub ReadInputData()
            SkipFlag = 0
            HeaderText = ""
            ' Produces the bounds MaxRowDim and MaxColumnDim that the next ReDim uses for the
            ' triangular matrix over VariableCount variables.
            MatrixPrintHelpers.MapTriangularIndexSafe(VariableCount, (VariableCount), MaxRowDim, MaxColumnDim)
            ReDim ResultMatrix(MaxRowDim, MaxColumnDim)
            ReDim Coefficients(VariableCount)
            ReDim SortedIndices(VariableCount)
            ReDim ColumnMinimums(VariableCount)
            ReDim ColumnMaximums(VariableCount)
            ObservationCount = 0
            TotalWeightSum = 0.0
            ReDim CellValues(ItemLimit)
            ReDim RowIndices(TotalPlotItems)
            PlotCount = 0
            EmptyCount = 0
            ' Extreme starting values ensure the first real observation replaces both the minimum
            ' and the maximum.
            For LoopIndex = 1 To VariableCount
                ColumnMinimums(LoopIndex) = 1.7E+308
                ColumnMaximums(LoopIndex) = -1.7E+308
            Next
            ' Every 100th row gives the user a chance to cancel and writes the current row number
            ' to the notes panel.
            For RowIndex = 1 To TotalPlotItems
                If RowIndex Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & RowIndex)
                End If
                If FilterEvaluator.CanShowRow(RowIndex, True) Then
                    PlotCount += 1
                    RowIndices(PlotCount) = RowIndex
                    ProcDataHelpers.LoadRowValuesOrBlank(RowIndex, ValueColumn, ValueItems, CellValues, ReadStatus)
                    ' A nonzero ReadStatus skips the accumulators, but the row may still keep its
                    ' plotted position through the missing-value check below.
                    If ReadStatus = 0 Then
                        EmptyCount = PlotCount
                        If WeightColumn > 0 Then
                            ItemWeight = CDbl(CellValues(WeightColumn))
                        Else
                            ItemWeight = 1.0
                        End If
                        ObservationCount += 1
                        TotalWeightSum += ItemWeight
                        ' One-pass weighted update of means and cross-products. With unit weights,
                        ' x=2 then x=4: the first gives step 2 and mean 2; the second gives W=2,
                        ' step 1 and delta 1, adds 1*(4-2)=2 to the diagonal, and leaves the mean
                        ' at 3.
                        For LoopIndex = 1 To VariableCount
                            ObservedValue = CDbl(CellValues(FactorsB(LoopIndex).Var.VarNo))
                            If ObservedValue < ColumnMinimums(LoopIndex) Then
                                ColumnMinimums(LoopIndex) = ObservedValue
                            End If
                            If ObservedValue > ColumnMaximums(LoopIndex) Then
                                ColumnMaximums(LoopIndex) = ObservedValue
                            End If
                            If ObservationCount > 1 Then
                                WeightStep = ItemWeight * (ObservedValue - Coefficients(LoopIndex)) / TotalWeightSum
                                WeightedDelta = (TotalWeightSum - ItemWeight) * WeightStep
                                ' Only entries with InnerIndex >= LoopIndex are touched, so each
                                ' means that the inner loop reads is still the previous mean.
                                ' Coefficients(LoopIndex) is updated only after this loop, and
                                ' moving that update earlier would skew the cross-products.
                                For InnerIndex = LoopIndex To VariableCount
                                    MatrixPrintHelpers.MapTriangularIndex(InnerIndex, LoopIndex, RowTarget, ColumnCursor)
                                    ResultMatrix(RowTarget, ColumnCursor) = ResultMatrix(RowTarget, ColumnCursor) + WeightedDelta * (CellValues(FactorsB(InnerIndex).Var.VarNo) - Coefficients(InnerIndex))
                                Next
                            Else
                                WeightStep = ItemWeight * (ObservedValue - Coefficients(LoopIndex)) / TotalWeightSum
                            End If
                            Coefficients(LoopIndex) = Coefficients(LoopIndex) + WeightStep
                        Next
                    Else
                        ' The row is still counted as usable if none of the SampleTotal columns
                        ' holds the blank sentinel or DBNull.
                        MissingFlag = 0
                        For LoopIndex = 1 To SampleTotal
                            If CellValues(FactorsB(LoopIndex).Var.VarNo) = -1.7E+308 Then
                                MissingFlag = -1
                            End If
                            If IsDBNull(CellValues(FactorsB(LoopIndex).Var.VarNo)) Then
                                MissingFlag = -1
                            End If
                        Next
                        If MissingFlag = 0 Then
                            EmptyCount = PlotCount
                        End If
                    End If
                End If
            Next
            ChartHelpers.PollForCancel()
            ValidPoints = ObservationCount
            ' Truncating PlotCount to EmptyCount drops only trailing unusable rows. If positions 1
            ' to 5 were plotted and the last usable one was 3, RowIndices shrinks to 3 entries.
            If ValidPoints > 0 And TotalWeightSum > 0.0 Then
                SkipFlag = -1
                PlotCount = EmptyCount
                ReDim Preserve RowIndices(PlotCount)
            Else
                ErrorMessage = Messages(34)
                Exit Sub
            End If
        End Sub

        Private Sub WriteNotesAndResults()
            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, Messages(141))
            ' All four arrays are indexed by plotted position 1 to PlotCount. ResidualValues is
            ' filled compactly, while Residuals keeps the sentinel for unusable rows.
            ReDim Residuals(PlotCount)
            ReDim PredictedValues(PlotCount)
            ReDim ObservedValues(PlotCount)
            ReDim ResidualValues(PlotCount)
            ResidualCount = 0
            For ItemCursor = 1 To PlotCount
                If ItemCursor Mod 30 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                If ItemCursor Mod 1000 = 0 Then
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & ItemCursor)
                End If
                LabelIndex = RowIndices(ItemCursor)
                ProcDataHelpers.LoadRowValuesOrBlank(LabelIndex, ValueColumn, ValueItems, CellValues, ReadStatus)
                MissingFlag = 0
                ' This overwrites the shared VariableCount, so ReadInputData must already have
                ' sized its arrays. The response column is FactorsB(SampleTotal + 1).
                VariableCount = SampleTotal + 1
                For LoopIndex = 1 To SampleTotal
                    If CellValues(FactorsB(SelectedIndices(LoopIndex)).Var.VarNo) = -1.7E+308 Then
                        MissingFlag = -1
                    End If
                    If IsDBNull(CellValues(FactorsB(SelectedIndices(LoopIndex)).Var.VarNo)) Then
                        MissingFlag = -1
                    End If
                Next
                ObservedValues(ItemCursor) = CellValues(FactorsB(VariableCount).Var.VarNo)
                ' Stays at -1.7E+308 when a predictor is missing or the response is DBNull or blank, and is
                ' stored and printed as such.
                Residuals(ItemCursor) = -1.7E+308
                If MissingFlag = 0 Then
                    ' The prediction is entry 0 plus each selected predictor times its matching
                    ' entry. For example, 1 + 3*2 = 7. Rows with a missing predictor keep the
                    ' ReDim default for PredictedValues.
                    PredictedValue = Records(CurrentFactor).Quartiles(0)
                    For InnerIndex = 1 To SampleTotal
                        SortKey = SelectedIndices(InnerIndex)
                        PredictedValue = PredictedValue + CellValues(FactorsB(SortKey).Var.VarNo) * Records(CurrentFactor).Quartiles(InnerIndex)
                    Next
                    PredictedValues(ItemCursor) = PredictedValue
                    ' Only a usable observed value yields a real residual and adds it to the
                    ' compact ResidualValues list.
                    If Not IsDBNull(ObservedValues(ItemCursor)) AndAlso ObservedValues(ItemCursor) <> -1.7E+308 Then
                        Residuals(ItemCursor) = ObservedValues(ItemCursor) - PredictedValue
                        ResidualCount += 1
                        ResidualValues(ResidualCount) = Residuals(ItemCursor)
                    End If
                    ' Slot 1 receives the prediction and slot 2 the residual, keyed by the source
                    ' row. Slot 2 can receive the sentinel.
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                        ProcDataHelpers.StoreDouble(PredictedValue, LabelIndex, 1, 0)
                    End If
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                        ProcDataHelpers.StoreDouble(Residuals(ItemCursor), LabelIndex, 2, 0)
                    End If
                End If
            Next
            ChartHelpers.PollForCancel()
        End Sub

        Private Sub WriteSummaryTable()
            ' The table is skipped entirely when there are more plotted items than
            ' GlobalSettings.DefaultRowHeight.
            If PlotCount > GlobalSettings.DefaultRowHeight Then
                Exit Sub
            End If
            ErrorFlag = 0
            For ItemCursor = 1 To PlotCount
                If ItemCursor Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' ErrorFlag acts as a row counter here. Because it is incremented after every row,
                ' the ruler, title and column headings are emitted only before the first row.
                If ErrorFlag = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.ApplyRulerJustifications(Rulers(9), PrintState)
                    AutoReportModule.SetReportTitleOnly(Messages(50) & ReportPrefix, 0, PrintState)
                    AutoReportModule.Invoke(Messages(101), 0, Messages(97), 0, Messages(98), 0, Messages(105), 0, PrintState)
                End If
                ErrorFlag += 1
                ReDim RowValues(4)
                ' The columns are row number, observed, predicted and residual. The order of these
                ' assignments does not affect the output.
                RowValues(1) = RowIndices(ItemCursor)
                RowValues(3) = PredictedValues(ItemCursor)
                RowValues(2) = ObservedValues(ItemCursor)
                RowValues(4) = Residuals(ItemCursor)
                AutoReportModule.AppendValues(RowValues(1), NoValue, RowValues(2), NoValue, RowValues(3), NoValue, RowValues(4), NoValue, PrintState, "", 0)
            Next
            ' Closes the table block with fixed layout settings after the last row.
            AutoReportModule.ApplyKeepTogetherLayout(PrintState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
