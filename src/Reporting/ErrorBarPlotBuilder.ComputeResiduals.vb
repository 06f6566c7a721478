' Computes residual statistics for a fitted model and passes each observation's fit results into
' report storage. It first sets the parameter count, the degrees of freedom and the cutoff ratios.
' It then asks RegressionCalculations for each used row's statistics and adds non-missing values
' into the error totals and a compact residual array. Afterwards it turns the percentage error
' into an average and runs the moment-based and Shapiro-Wilk/Anderson-Darling normality checks on
' the residuals. Options carries the inputs and receives all the results.
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder






    Private Sub ComputeResiduals()

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(878010))
        ' NoInt is subtracted, so the count grows by one only when the model has an intercept;
        ' e.g. NAX=3, NoInt=0 gives P=4, and with N=20 that gives NP=16 and NP1=15.
        Options.P = Options.NAX + 1 - Options.Mdl.NoInt                      'Add 1 if intercept
        Options.NP = Options.N - Options.P
        Options.NP1 = Options.N - Options.P - 1
        SumA = 0 : SumB = 0

        ' With P=4 and N=20, the ratios become 0.4, 0.6 and 2*Sqrt(0.2)≈0.894; this branch also
        ' stops division by zero.
        If Options.N > 0 Then
            TwoPNRatio = 2 * Options.P / Options.N
            Cutoff = 2.5
            ThreePNRatio = 3 * Options.P / Options.N
            SqrtRatio = 2 * System.Math.Sqrt(1D * Options.P / Options.N)
        Else
            ' A value of 100 acts as an out-of-reach threshold when there are no observations.
            TwoPNRatio = 100 : Cutoff = 100
            ThreePNRatio = 100 : SqrtRatio = 100
        End If
        Options.Press = 0 : Options.PressAbs = 0 : Options.SumAbsResid = 0
        Bound = -1.7E+308
        ' Index 0 of Resid stays unused; residuals fill from index 1 upward.
        If Options.Nobs > 0 Then
            ReDim Options.ArrayData.Resid(0 To Options.Nobs)
        Else
            Options.FormError = StringTable.ReadString(922830)
            Exit Sub
        End If
        Options.NumNoMissResid = 0 : Options.AAPError = 0 : Options.AAPErrorN = 0
        For RowCursor = 1 To Options.Nobs
            ' The value held here is the data row number taken from RowUsed, not a residual; it is
            ' the key passed to ComputeObservationStats and to StoreDouble.
            CurrentResidual = Options.ArrayData.RowUsed(RowCursor)
            RegressionCalculations.ComputeObservationStats(CurrentResidual, ResultA, Options)
            ' Every 200th row yields to cancellation and writes progress to the notes box.
            If RowCursor Mod 200 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & System.Math.Abs(CurrentResidual))
            End If
            ' Rows whose end value or residual is the -1.7E+308 missing marker add nothing to
            ' the error totals.
            If Not (ResultA.EndValue = -1.7E+308) AndAlso Not (ResultA.Curve.Residual = -1.7E+308) Then
                Options.SumAbsResid = Options.SumAbsResid + System.Math.Abs(ResultA.Curve.Residual)
                ' The base for the percentage error is chosen in order: the end value when its
                ' size exceeds ChartScale, otherwise the predicted value when it is nonzero,
                ' otherwise the raw residual size.
                If System.Math.Abs(ResultA.EndValue) > GlobalSettings.ChartScale Then
                    Options.AAPError = Options.AAPError + System.Math.Abs(ResultA.Curve.Residual / ResultA.EndValue)
                    Options.AAPErrorN = Options.AAPErrorN + 1
                ElseIf System.Math.Abs(ResultA.Curve.Predicted) > 0 Then
                    Options.AAPError = Options.AAPError + System.Math.Abs(ResultA.Curve.Residual / ResultA.Curve.Predicted)
                    Options.AAPErrorN = Options.AAPErrorN + 1
                Else
                    Options.AAPError = Options.AAPError + System.Math.Abs(ResultA.Curve.Residual)
                    Options.AAPErrorN = Options.AAPErrorN + 1
                End If
                ' Non-missing residuals are packed one after another, so NumNoMissResid is both
                ' their count and the last filled index.
                If Not (ResultA.Curve.Residual = -1.7E+308) Then
                    Options.NumNoMissResid = Options.NumNoMissResid + 1
                    Options.ArrayData.Resid(Options.NumNoMissResid) = ResultA.Curve.Residual
                End If
            End If
            ' Storage item numbers 1 to 8 map to predicted, residual, and then SE/lower/upper of
            ' RangeBounds and of RangeLimits; inactive items are skipped.
            If GlobalSettings.CurrentProcDataStorage.Active Then
                For ScanIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(ScanIndex) Then
                        Select Case ScanIndex
                            Case 1
                                ProcDataHelpers.StoreDouble(ResultA.Curve.Predicted, CurrentResidual, ScanIndex, 0)
                            Case 2
                                ProcDataHelpers.StoreDouble(ResultA.Curve.Residual, CurrentResidual, ScanIndex, 0)
                            Case 3
                                ProcDataHelpers.StoreDouble(ResultA.Curve.RangeBounds.SE, CurrentResidual, ScanIndex, 0)
                            Case 4
                                ProcDataHelpers.StoreDouble(ResultA.Curve.RangeBounds.Lower, CurrentResidual, ScanIndex, 0)
                            Case 5
                                ProcDataHelpers.StoreDouble(ResultA.Curve.RangeBounds.Upper, CurrentResidual, ScanIndex, 0)
                            Case 6
                                ProcDataHelpers.StoreDouble(ResultA.Curve.RangeLimits.SE, CurrentResidual, ScanIndex, 0)
                            Case 7
                                ProcDataHelpers.StoreDouble(ResultA.Curve.RangeLimits.Lower, CurrentResidual, ScanIndex, 0)
                            Case 8
                                ProcDataHelpers.StoreDouble(ResultA.Curve.RangeLimits.Upper, CurrentResidual, ScanIndex, 0)
                        End Select
                    End If
                Next
            End If
        Next

        ' Averages and scales to a percentage; e.g. a total of 0.3 over 3 rows gives 10.
        If Options.AAPErrorN > 0 Then Options.AAPError = Options.AAPError / Options.AAPErrorN * 100

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(597025))
        CriticalValueTable.ResetOmnibusResult(Options.Ntd)
        If Options.NumNoMissResid > 0 Then
            ' Trimming to the filled length makes the later routines see only real residuals.
            ReDim Preserve Options.ArrayData.Resid(0 To Options.NumNoMissResid)
            MultiGroupAnalysis.ComputeSeriesSums((Options.NumNoMissResid), Options.ArrayData.Resid, 0, Options.Ntd.MaxMoments, Options.Mat.SsResid, Options.Mat.MuResid, Panel)
            CriticalValueTable.ComputeMomentTests((Options.NumNoMissResid), Options.Mat.SsResid, Options.Mat.MuResid, Options.Ntd)
            ' The moment sums do not depend on order, but the Shapiro-Wilk and Anderson-Darling
            ' statistics are built on ordered values, so the sort must come before them.
            ArraySorter.SortLeadingDoubles(Options.NumNoMissResid, Options.ArrayData.Resid)
            ShapiroWilk.ComputeShapiroWilk((Options.NumNoMissResid), Options.ArrayData.Resid, Options.SWilk, Options.SWilkProb, ProbIndex)
            ShapiroWilk.ComputeAndersonDarling((Options.NumNoMissResid), Options.ArrayData.Resid, 2, Options.AD, Options.ADProb, ProbIndex)
            ChartHelpers.PollForCancel()
        End If

    End Sub


End Class
End Namespace
