' Configures a regression report and accumulates its weighted sums from worksheet rows.
' ConfigureModel splits a string of four-character fields into panel indices and records each one
' with a sign that shows whether its panel is off. It then forces groups of panel flags on or off
' according to the mode held in panel 27. ComputeRegression walks the rows and sorts each visible
' row into missing, predict-only, invalid-weight or complete. Complete rows feed a 3x3 weighted
' cross-product matrix, running means and centered moments, and the fit stops with a FormError
' when either centered sum falls below GlobalSettings.ChartScale.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class RegressionAnalysis2

        Public Sub ConfigureModel(ByRef RptObj As RegressionTypes.LinRegType, ByRef PanelObj() As Reporting2.PanelObjType)
            Dim S As String
            Dim I As Integer
            Dim Value As Integer

            ' The three table strings are joined into one string of fixed-width four-character
            ' fields, and each field is read back below as a panel index.
            S = StringTable.ReadString(981476)

            S = S & StringTable.ReadString(981557)

            S = S & StringTable.ReadString(981646)

            ' There is one field per four characters, so a 12-character S gives an OneHotCount of
            ' 3.
            RptObj.OneHotCount = CInt(Len(S) / 4)

            ' The array is sized so the loop can use indices 1 through OneHotCount, which leaves
            ' slot 0 unused.
            ReDim RptObj.OneHotColumns(RptObj.OneHotCount)

            ' The method name comes from the string table and is called late-bound as a shared
            ' member of Math, with panel 15's first value as its argument.
            Dim MethodName As String = StringTable.ReadString(181927)
            Dim Args() As Object = {PanelObj(15).V(0)}
            Dim CopyBack() As Boolean = {True}
            Dim Result As Object = NewLateBinding.LateGet(Nothing, GetType(Math), MethodName, Args, Nothing, Nothing, CopyBack)
            ' The argument is written back into panel 15 only when late binding leaves the
            ' copy-back flag set.
            If CopyBack(0) Then
                PanelObj(15).V(0) = Args(0)
            End If
            ' The converted result becomes AllRows, although mode 2 below overwrites it with zero.
            RptObj.AllRows = CInt(Result)

            For I = 1 To RptObj.OneHotCount
                Value = CInt(Val(Mid(S, (I - 1) * 4 + 1, 4)))
                ' The sign keeps each panel's state from before the mode presets run, so panel 12
                ' when off is stored as -12. Math.Abs recovers the index later.
                If PanelObj(Value).V(0) = 0 Then
                    RptObj.OneHotColumns(I) = -Value
                Else
                    RptObj.OneHotColumns(I) = Value
                End If
            Next I

            ' Mode 1 switches every listed panel on, and modes 2 to 4 switch them off and then
            ' turn on a fixed set of other panels. Any other value leaves the panels unchanged,
            ' and OneHotColumns keeps the earlier states in every case.
            Select Case PanelObj(27).V(0)
                Case 1
                    For I = 1 To RptObj.OneHotCount
                        PanelObj(Math.Abs(RptObj.OneHotColumns(I))).V(0) = 1
                    Next I
                Case 2
                    For I = 1 To RptObj.OneHotCount
                        PanelObj(Math.Abs(RptObj.OneHotColumns(I))).V(0) = 0
                    Next I

                    PanelObj(16).V(0) = 1
                    PanelObj(41).V(0) = 1

                    PanelObj(21).V(0) = 1

                    PanelObj(42).V(0) = 1

                    PanelObj(30).V(0) = 1
                    PanelObj(31).V(0) = 1

                    ' Mode 2 also zeroes AllRows, which discards the late-bound result, and zeroes
                    ' NRandTest.
                    RptObj.AllRows = 0
                    RptObj.NRandTest = 0
                Case 3
                    For I = 1 To RptObj.OneHotCount
                        PanelObj(Math.Abs(RptObj.OneHotColumns(I))).V(0) = 0
                    Next I

                    PanelObj(16).V(0) = 1
                    PanelObj(41).V(0) = 1
                    PanelObj(17).V(0) = 1
                    PanelObj(18).V(0) = 1
                    PanelObj(21).V(0) = 1
                    PanelObj(22).V(0) = 1
                    PanelObj(23).V(0) = 1
                    PanelObj(35).V(0) = 1
                    PanelObj(42).V(0) = 1

                Case 4
                    For I = 1 To RptObj.OneHotCount
                        PanelObj(Math.Abs(RptObj.OneHotColumns(I))).V(0) = 0
                    Next I

                    PanelObj(16).V(0) = 1
                    PanelObj(41).V(0) = 1

                    PanelObj(21).V(0) = 1

                    PanelObj(23).V(0) = 1

                    PanelObj(35).V(0) = 1
                    PanelObj(36).V(0) = 1
                    PanelObj(37).V(0) = 1
                    PanelObj(40).V(0) = 1
                    PanelObj(42).V(0) = 1
                    PanelObj(43).V(0) = 1
                    PanelObj(47).V(0) = 1
                    PanelObj(48).V(0) = 1

            End Select

        End Sub

        ''' <summary>
        ''' All sums, means and moments are updated incrementally during a single pass over the
        ''' rows.
        ''' </summary>
        Private Sub ComputeRegression()

            ' Initialize variables

            With Regression
                .Warning = ""
                ReDim ColumnCells(.MaxColUsed)

                ReDim .RowUsed(.Nrows)
                ' Min and Max start at the extreme doubles so the first complete row replaces both
                ' values.
                For ColumnIndex = 1 To .VariableCount
                    .Min(ColumnIndex) = 1.7E+308
                    .Max(ColumnIndex) = -1.7E+308
                Next ColumnIndex

                ' Only these counters are reset here, so CrossProductMatrix, Mean and AdjustedX
                ' must already be zero on entry for a fresh fit.
                .NRowsUsed = 0
                .NPredOnly = 0
                .NRowsEst = 0
                .NumFMiss = 0
                .NumXMiss = 0
                .SampleCount = 0
                .SumWeights = 0
            End With

            ReDim MeanVector(2)

            ' The flag shows that no complete row has been added yet, so the first complete row
            ' sets the means without adding to the moment sums.
            FirstRowFlag = 1
            ' The array is sized to Nrows as an upper bound and trimmed to NRowsEst after the
            ' loop.
            ReDim PlotPoints(Regression.Nrows)
            ReDim Regression.RowComplete(Regression.Nrows)
            For RowCounter = 1 To Regression.Nrows
                ' The progress text goes out with every row, and AppendLineEvery applies the
                ' 500-row interval.
                StyleMapper.AppendLineEvery(500, RowCounter, ParentPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(RowCounter))
                ' Rows hidden by the filter are skipped entirely and counted nowhere.
                If FilterEvaluator.CanShowRow(RowCounter, True) Then

                    ' Obtain a row of data
                    RegressionReport3.ReadRegressionInputs((RowCounter), Regression.CountInModel, Regression.ValueDescriptors, ColumnCells, Regression.XVariableIndex, Regression.YVariableIndex, Regression.FVariableIndex, Regression.WarningValue, RowData.IntervalScale, RowData.IntervalSpread, RowData.IntervalStdError, RowData.IntervalRatio, MeanVector)

                    ' Skip this row if the X-variable is missing, all other variables
                    ' MUST not be missing since they have been checked when the data
                    ' was entered in the spreadsheet.  However, it is still
                    ' possible that predicted row values will be missing.
                    If RowData.IntervalScale = -1.7E+308 Then
                        ' Count the number of missing X-values
                        Regression.NumXMiss += 1
                        ' Count only if row is complete (not a predicted only row).
                        If RowData.IntervalSpread <> -1.7E+308 Then
                            ' A row that lacks X but has Y is still recorded as used, with
                            ' RowComplete set to 0.
                            Regression.NRowsUsed += 1
                            Regression.RowUsed(Regression.NRowsUsed) = RowCounter
                            Regression.RowComplete(Regression.NRowsUsed) = 0
                        End If
                    Else
                        ' Every row that has an X value is recorded as used, and it is flagged
                        ' complete only in the final branch.
                        Regression.NRowsUsed += 1
                        Regression.RowComplete(Regression.NRowsUsed) = 0
                        Regression.RowUsed(Regression.NRowsUsed) = RowCounter
                        If RowData.IntervalSpread = -1.7E+308 Then
                            ' Predict only row
                            Regression.NPredOnly += 1
                        ElseIf (RowData.IntervalStdError <= 0.0) Or (RowData.IntervalRatio <= 0.0) Then
                            ' A nonpositive value in either weight factor counts the row as
                            ' missing a weight and keeps it out of the fit.
                            Regression.NumFMiss += 1
                        Else
                            Regression.RowComplete(Regression.NRowsUsed) = 1
                            ' In this case we have X and Y values for this row.
                            Regression.NRowsEst += 1
                            PlotPoints(Regression.NRowsEst).Text = RowCounter.ToString()
                            PlotPoints(Regression.NRowsEst).X = RowData.IntervalScale
                            PlotPoints(Regression.NRowsEst).Y = RowData.IntervalSpread
                            PlotPoints(Regression.NRowsEst).F = RowData.IntervalStdError
                            PlotPoints(Regression.NRowsEst).W = RowData.IntervalRatio
                            PlotPoints(Regression.NRowsEst).Row = RowCounter
                            PlotPoints(Regression.NRowsEst).Group = 1


                            ' The row's effective weight is the product of the two factors, so 2
                            ' times 0.5 gives 1, and it weights every sum below.
                            WeightedResidual = RowData.IntervalRatio * RowData.IntervalStdError

                            ' This builds the upper triangle of the weighted matrix for the design
                            ' [1, X, Y]. Cell (0,0) sums the weights, (0,1) and (0,2) sum weighted
                            ' X and Y, and the remaining cells sum the weighted squares and the
                            ' cross product.
                            Regression.CrossProductMatrix(0, 0) = Regression.CrossProductMatrix(0, 0) + WeightedResidual
                            Regression.CrossProductMatrix(0, 1) = Regression.CrossProductMatrix(0, 1) + WeightedResidual * RowData.IntervalScale
                            Regression.CrossProductMatrix(0, 2) = Regression.CrossProductMatrix(0, 2) + WeightedResidual * RowData.IntervalSpread
                            Regression.CrossProductMatrix(1, 1) = Regression.CrossProductMatrix(1, 1) + WeightedResidual * RowData.IntervalScale * RowData.IntervalScale
                            Regression.CrossProductMatrix(1, 2) = Regression.CrossProductMatrix(1, 2) + WeightedResidual * RowData.IntervalScale * RowData.IntervalSpread
                            Regression.CrossProductMatrix(2, 2) = Regression.CrossProductMatrix(2, 2) + WeightedResidual * RowData.IntervalSpread * RowData.IntervalSpread


                            ' SampleCount sums IntervalStdError instead of counting rows, and the
                            ' degrees of freedom are later derived from it.
                            Regression.SampleCount = Regression.SampleCount + RowData.IntervalStdError
                            ' The weight total from before this row is needed for the moment
                            ' update below.
                            PreviousWeightSum = Regression.SumWeights
                            Regression.SumWeights = Regression.SumWeights + WeightedResidual

                            For ColumnIndex = 1 To 2
                                If MeanVector(ColumnIndex) < Regression.Min(ColumnIndex) Then Regression.Min(ColumnIndex) = MeanVector(ColumnIndex)
                                If MeanVector(ColumnIndex) > Regression.Max(ColumnIndex) Then Regression.Max(ColumnIndex) = MeanVector(ColumnIndex)

                                If FirstRowFlag = 0 Then
                                    ' The mean moves by w(x-mean)/Wnew, and the moment in slot j+k
                                    ' gains Wold*delta*(x_k-mean_k) using the old mean of k. Slot
                                    ' 2 holds column 1 squared, slot 3 the cross term and slot 4
                                    ' column 2 squared. With values 2 then 4 at weight 1, delta is
                                    ' 1 and slot 2 gains 2, which is the true sum of squares about
                                    ' 3, so the means must update only after the moments.
                                    MeanDelta = (WeightedResidual * (MeanVector(ColumnIndex) - Regression.Mean(ColumnIndex))) / Regression.SumWeights
                                    MomentTerm = PreviousWeightSum * MeanDelta
                                    For MomentIndex = ColumnIndex To 2
                                        SumIndex = ColumnIndex + MomentIndex
                                        Regression.AdjustedX(SumIndex) = Regression.AdjustedX(SumIndex) + MomentTerm * (MeanVector(MomentIndex) - Regression.Mean(MomentIndex))
                                    Next MomentIndex
                                Else
                                    ' For the first row SumWeights equals w, so delta is x minus
                                    ' Mean and the mean becomes the row's value exactly.
                                    MeanDelta = (WeightedResidual * (MeanVector(ColumnIndex) - Regression.Mean(ColumnIndex))) / Regression.SumWeights
                                End If
                                ' Update the means
                                Regression.Mean(ColumnIndex) = Regression.Mean(ColumnIndex) + MeanDelta
                            Next
                            FirstRowFlag = 0
                        End If
                    End If
                End If

            Next RowCounter

            ' The array is trimmed to the rows that fed the estimate, and when there are none only
            ' index 0 remains.
            ReDim Preserve PlotPoints(Regression.NRowsEst)
            ' Now we need to compute Sums of Squares
            If Regression.AdjustedX(2) < GlobalSettings.ChartScale Then
                ' A centered sum of squares for column 1 below ChartScale stops the fit before the
                ' matrix is mirrored or the degrees of freedom are set.
                Regression.FormError = StringTable.ReadString(981735)
                Return
            End If

            If Regression.AdjustedX(4) < GlobalSettings.ChartScale Then
                ' The same check is applied to the centered sum of squares for column 2.
                Regression.FormError = StringTable.ReadString(981834)
                Return
            End If

            ' Fill in the ROW 2 and ROW 3 elements of XX
            Regression.CrossProductMatrix(1, 0) = Regression.CrossProductMatrix(0, 1)
            ' The upper triangle is mirrored so the cross-product matrix is symmetric.
            Regression.CrossProductMatrix(2, 0) = Regression.CrossProductMatrix(0, 2)
            Regression.CrossProductMatrix(2, 1) = Regression.CrossProductMatrix(1, 2)


            If Regression.NRowsUsed > 0 Then
                ' When no rows were used, RowUsed keeps its Nrows-sized bounds.
                ReDim Preserve Regression.RowUsed(Regression.NRowsUsed)
            End If

            ' A SampleCount of 10 with NoIntercept 0 gives 8 degrees of freedom and a total of 9.
            Regression.DegreesOfFreedom = Regression.SampleCount + Regression.NoIntercept - 2.0
            Regression.DegreesOfFreedomTotal = Regression.DegreesOfFreedom + 1.0

        End Sub


    End Class

End Namespace
