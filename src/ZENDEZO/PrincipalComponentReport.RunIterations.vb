' Fits a factor-style model by repeatedly re-estimating the diagonal of a coefficient matrix and
' eigendecomposing it, then publishes the results. ComputeCorrelations seeds ObservedCounts and
' ExpectedCounts from the inverse of XMatrix and restores XMatrix from CoefficientMatrix.
' RunIterations then rewrites the diagonal, decomposes the matrix and recomputes ObservedCounts
' until the first eigenvalue settles. ExportResults writes scores and ValueMatrix into the two
' storage items whose headings BuildLabels sets up. Failures are reported by setting
' FormattedLabel and returning early, so callers must check it before going on.
Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    Private Sub ComputeCorrelations()
        ' Inverts XMatrix in place and returns the determinant in SumSquares. A determinant below
        ' the PlotScale threshold is treated as a singular matrix.
        Call Reporting.MatrixPrintHelpers.InvertWithDeterminant(XMatrix, Options.Index, SumSquares, Reporting.GlobalSettings.PlotScale)
        If SumSquares < Reporting.GlobalSettings.PlotScale Then
            FormattedLabel = Reporting.StringTable.ReadString(1287844)
            Return
        Else
            ReDim ObservedCounts(Options.Index)
            ReDim ExpectedCounts(Options.Index)
            ReDim PriorWeights(Options.Index)
            For VariableIndex = 1 To Options.Index
                ' The reciprocal of the inverse's diagonal is kept both as the working value and
                ' as the upper bound that RunIterations clamps against.
                ObservedCounts(VariableIndex) = 1 / XMatrix(VariableIndex, VariableIndex)
                ExpectedCounts(VariableIndex) = ObservedCounts(VariableIndex)
                For Counter = 1 To Options.Index
                    ' Overwrites the inverse with the original coefficients. This restores XMatrix
                    ' before the diagonal is reset to 1.
                    XMatrix(VariableIndex, Counter) = CoefficientMatrix(VariableIndex, Counter)
                    If VariableIndex <> Counter Then
                        ' PriorWeights(i) ends up as the largest absolute off-diagonal coefficient
                        ' in row i.
                        If PriorWeights(VariableIndex) < Math.Abs(CoefficientMatrix(VariableIndex, Counter)) Then
                            PriorWeights(VariableIndex) = Math.Abs(CoefficientMatrix(VariableIndex, Counter))
                        End If
                    End If
                Next Counter
                XMatrix(VariableIndex, VariableIndex) = 1
            Next VariableIndex
        End If

        Reporting.ChartHelpers.PollForCancel()

        VarianceEstimate = 0.0#
        Tss = 0.0#
        For VariableIndex = 1 To Options.Index
            Tss = Tss + (1 - ObservedCounts(VariableIndex))
            VarianceEstimate = VarianceEstimate + PriorWeights(VariableIndex)
        Next VariableIndex

        ' A zero sum would make the ScaleOffset division below fail.
        If Tss = 0 Then
            FormattedLabel = Reporting.StringTable.ReadString(1287947)
            Return
        End If
        ' The ratio rescales each 1 - ObservedCounts so that their total equals the total of the
        ' row maxima. For example, if the sum of 1 - obs is 1.0 and the sum of the maxima is 1.5,
        ' an obs of 0.5 becomes 1 - 0.5 × 1.5 = 0.25.
        ScaleOffset = VarianceEstimate / Tss

        For VariableIndex = 1 To Options.Index
            ObservedCounts(VariableIndex) = 1 - ((1 - ObservedCounts(VariableIndex)) * ScaleOffset)
        Next VariableIndex
    End Sub

    Private Sub RunIterations()
        ' On the first pass the convergence test compares Weights(1) against the variable count.
        ' After that it compares against the previous pass's first eigenvalue.
        Offset = Options.Index
        ErrorTerm = 0.00001
        RecordIndex = 0
        ' Caps the loop at 6 passes even if the first eigenvalue has not converged.
        RowIndex = 6

        Do
            RecordIndex = RecordIndex + 1
            With ReportPanel
                Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(1061821) & RecordIndex)
            End With
            Reporting.ChartHelpers.PollForCancel()
            ReDim SecondaryMatrix(Options.Index, Options.Index)

            For VariableIndex = 1 To Options.Index
                ' The diagonal becomes 1 minus the smaller of the current and initial values. A
                ' negative current value instead gives a diagonal of 1.
                If ObservedCounts(VariableIndex) < ExpectedCounts(VariableIndex) Then
                    If ObservedCounts(VariableIndex) >= 0 Then
                        XMatrix(VariableIndex, VariableIndex) = 1 - ObservedCounts(VariableIndex)
                    Else
                        XMatrix(VariableIndex, VariableIndex) = 1
                    End If
                Else
                    XMatrix(VariableIndex, VariableIndex) = 1 - ExpectedCounts(VariableIndex)
                End If
            Next VariableIndex

            ' Captured before ReDim clears Weights, so Offset holds the last pass's first
            ' eigenvalue.
            If RecordIndex > 1 Then Offset = Weights(1)
            ReDim Weights(Options.Index)

            ' Fills Weights with eigenvalues and SecondaryMatrix with eigenvectors of XMatrix.
            Call Reporting.MatrixPrintHelpers.EigenDecomposition(Options.Index, 1, XMatrix, Weights, SecondaryMatrix)

            For VariableIndex = 1 To Options.Index
                ObservedCounts(VariableIndex) = 1
                ' Only the first ColumnCount eigenvalues are retained. A negative one among them
                ' aborts with a message chosen by Stages.
                If Weights(VariableIndex) < 0.0# And VariableIndex <= Options.ColumnCount Then
                    Select Case Options.Stages
                        Case 0
                            FormattedLabel = Reporting.StringTable.ReadString(1288074)
                        Case 1
                            FormattedLabel = Reporting.StringTable.ReadString(1288226)
                    End Select
                    Return
                End If

                For Counter = 1 To Options.ColumnCount
                    ' Subtracts each retained eigenvalue times the squared eigenvector entry.
                    ' ObservedCounts(i) therefore becomes 1 minus row i's reproduced diagonal.
                    ObservedCounts(VariableIndex) = ObservedCounts(VariableIndex) - SecondaryMatrix(VariableIndex, Counter) * Weights(Counter) * SecondaryMatrix(VariableIndex, Counter)
                Next
            Next

        Loop Until (RowIndex <= RecordIndex) Or (Math.Abs(Weights(1) - Offset) / Offset < ErrorTerm)
    End Sub

    Private Sub WriteLabels()
        Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1288372), 0, SecondTitle, 0, HeaderInfo, 3)
        Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1288409), 0, TitlePrefix, 0, HeaderInfo, 3)
    End Sub

    Private Sub ExportResults()
        If Not Reporting.GlobalSettings.CurrentProcDataStorage.Active Then
            Return
        End If

        If Reporting.GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
            For PlotIndex = 1 To Options.Order
                ' Records with an absolute Status of 1 are skipped and get no stored scores.
                If Math.Abs(RecordArray(PlotIndex).Status) <> 1 Then
                    Reporting.ProcDataHelpers.LoadRowValuesOrBlank(RecordArray(PlotIndex).LabelText, Options.Index, ValueDefinitions, Data, Options.Batch)
                    If Options.Batch = 0 Then
                        For VariableIndex = 1 To Options.Index
                            ' Maps each analysed variable to its slot in the loaded row through
                            ' VarNo.
                            ObsValues(VariableIndex) = CDbl(Data(ValueDefinitions(VariableIndex).VarNo))
                        Next
                        For ColumnIndex = 1 To Options.ColumnCount
                            Score = Reporting.ClusterAnalysis.ComputeWeightedDifference(Options, ColumnIndex, ObsValues, MeanVector, StdErrors, CoefficientMatrix)
                            ' Storage columns are zero-based, hence ColumnIndex - 1.
                            Reporting.ProcDataHelpers.StoreDouble(Score, RecordArray(PlotIndex).LabelText, 1, ColumnIndex - 1)
                        Next
                    End If
                End If
            Next
        End If

        If Reporting.GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
            For PlotIndex = 1 To Options.Index
                For ColumnIndex = 1 To Options.Index
                    ' Item 2 holds the full Index × Index ValueMatrix, using the row number as its
                    ' key.
                    Reporting.ProcDataHelpers.StoreDouble(ValueMatrix(PlotIndex, ColumnIndex), PlotIndex, 2, ColumnIndex - 1)
                Next
            Next
        End If

        Reporting.ProcDataHelpers.WriteReportHeader(ReportPanel, HeaderInfo, "")
    End Sub

    Private Sub BuildLabels()
        ' Slot 0 of each array is left unused. Slots 1 and 2 hold the headings for storage items 1
        ' and 2.
        Dim ColHeadingText(2), ColHeadingText2(2) As String
        Dim Cols(2) As Integer
        ' Item 1 gets one column per retained component and item 2 one per variable, matching what
        ' ExportResults stores.
        Cols(1) = Options.ColumnCount
        Cols(2) = Options.Index

        If Options.Stages = 0 Then
            For i As Integer = 1 To Options.ColumnCount
                ColHeadingText(1) &= Reporting.StringTable.ReadString(1288460) & i & Reporting.StringTable.ReadString(279731)
                ColHeadingText2(1) &= Reporting.StringTable.ReadString(1288481) & i & Reporting.StringTable.ReadString(279731)
            Next
        Else
            For j As Integer = 1 To Options.ColumnCount
                ColHeadingText(1) &= Reporting.StringTable.ReadString(1288564) & j & Reporting.StringTable.ReadString(279731)
                ColHeadingText2(1) &= Reporting.StringTable.ReadString(1288593) & j & Reporting.StringTable.ReadString(279731)
            Next
        End If

        If Options.Code = 1 Then
            For m As Integer = 1 To Options.Index
                ' Variable headings use Factors(m).VarName, with a prefix chosen by Code.
                ColHeadingText(2) &= Reporting.StringTable.ReadString(1288644) & Factors(m).VarName & Reporting.StringTable.ReadString(279731)
                ColHeadingText2(2) &= Reporting.StringTable.ReadString(1288655) & Factors(m).VarName & Reporting.StringTable.ReadString(279731)
            Next
        Else
            For n As Integer = 1 To Options.Index
                ColHeadingText(2) &= Reporting.StringTable.ReadString(1288712) & Factors(n).VarName & Reporting.StringTable.ReadString(279731)
                ColHeadingText2(2) &= Reporting.StringTable.ReadString(1288727) & Factors(n).VarName & Reporting.StringTable.ReadString(279731)
            Next
        End If

        Reporting.GlobalSettings.CurrentProcDataStorage.InitializeStorage({200, 201}, Cols, 1, "", "", 202, 203, 204, 205, 206, 207, 208, 209, ColHeadingText, ColHeadingText2, Nothing, PanelObjects, "")
        ' A storage setup error is passed on through FormattedLabel.
        If Reporting.GlobalSettings.CurrentProcDataStorage.FormError <> "" Then FormattedLabel = Reporting.GlobalSettings.CurrentProcDataStorage.FormError
    End Sub

End Class
End Namespace
