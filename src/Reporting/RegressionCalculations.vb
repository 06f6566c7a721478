' Computes the numbers behind a multiple regression report. Everything is held in one shared
' MRType record, Sc. AccumulateSums walks the rows once to build weighted means and centred
' cross-products; ComputeCorrelations turns these into correlations and raw cross-products;
' BuildXxInverse copies the predictor block out and inverts it; ComputeObservationStats then gives
' each row its fitted value, leverage, intervals and residual. Each row is first quasi-differenced
' against the row before it using Sc.CO.Rho, so the same code serves ordinary fits (Rho 0) and the
' Cochrane–Orcutt loop. Robust refits and bootstrap resampling run on a cloned record and store
' one beta set per replicate in Sc.BT. The value -1.7*10^308 marks a missing value throughout, and
' it is carried into the outputs instead of stopping the run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Namespace Reporting
Module RegressionCalculations
    ''' <summary>
    ''' Works out the fit for one row. RowIndex may be negative; every range test uses its absolute
    ''' value. The lagged row is |RowIndex|-1, raised to at least 1, so rows 1 and 2 both use row 1
    ''' as their predecessor. Needs Beta, Mean, ConstraintMatrix, MSE, TTValue and SumWeights from
    ''' an earlier fit, so it must run after that fit.
    ''' </summary>
    Public Sub ComputeObservationStats _
    (ByRef RowIndex As Integer, _
    ByRef AWind As AnalysisModels.ObservationRow, _
    ByRef Sc As PlotStructures.MRType)
        Dim i As Integer, j As Integer, k As Integer, jc As Integer
        Dim Last As Integer, Missing As Integer
        Dim Xov As Double, Xjv As Double
        Dim XwOld As AnalysisModels.MLObsType
        Last = System.Math.Abs(RowIndex) - 1
        If Last <= 0 Then Last = 1
        RegressionReport4.BuildObservation(Last, Sc, XwOld)
        '  Get this row
        RegressionReport4.BuildObservation(RowIndex, Sc, AWind.Observations)
        ' The weight is forced to 1 here, so the weight factor applied to the leverage further
        ' down leaves it unchanged.
        AWind.Observations.Weight = 1
        ' EndValue is the observed response (column MCY) of the current row, before any
        ' differencing. The residual is measured from it.
        AWind.EndValue = AWind.Observations.Xd(Sc.MCY)
        '    Get Yhat (BYX for simple)
        AWind.Curve.Yhat = Sc.Mat.Beta(0)
        ' Leverage is built up as a quadratic form, so it has to start from zero for every row.
        AWind.Curve.Leverage = 0#
        Missing = 0
        ' Checks every active predictor in both rows before any arithmetic, because one missing
        ' value would spoil every later sum.
        For k = 1 To Sc.NAX
            ' A missing predictor in this row or the lagged row makes every output of this row missing.
            If XwOld.Xd(Sc.Indices(k)) = -1.7 * 10 ^ 308 Or AWind.Observations.Xd(Sc.Indices(k)) = -1.7 * 10 ^ 308 Then Missing = 1
        Next
        If Missing = 0 Then
            For j = 1 To Sc.NAX
                i = Sc.Indices(j)
                ' Yhat uses the raw predictor values, not the differenced ones. Only the leverage
                ' below works on differenced, centred values.
                AWind.Curve.Yhat = AWind.Curve.Yhat + AWind.Observations.Xd(i) * Sc.Mat.Beta(i)
                '   Get leverage
                If System.Math.Abs(RowIndex) > 1 Then
                    ' The centred, quasi-differenced value for predictor i is x - Rho*x_prev -
                    ' mean. The inner loop pairs it with every other predictor through
                    ' ConstraintMatrix, which is looked up by the IR/IC index maps, giving the sum
                    ' of x_i*C_ij*x_j.
                    Xov = AWind.Observations.Xd(i) - Sc.CO.Rho * XwOld.Xd(i) - Sc.Mat.Mean(i)
                    For k = 1 To Sc.NAX
                        jc = Sc.Indices(k)
                        Xjv = (AWind.Observations.Xd(jc) - Sc.CO.Rho * XwOld.Xd(jc) - Sc.Mat.Mean(jc)) * Sc.Mat.ConstraintMatrix(Sc.IR(i, jc), Sc.IC(i, jc))
                        AWind.Curve.Leverage = AWind.Curve.Leverage + Xov * Xjv
                    Next
                End If
            Next
            ' Rows past CO.LastRow are forecasts. They add the last residual, shrunk by |Rho| for
            ' each step ahead. For example, Rho 0.5, LastRow 10 and RowIndex 12 add
            ' 0.25*LastResid.
            If System.Math.Abs(RowIndex) > Sc.CO.LastRow Then
                AWind.Curve.Yhat = AWind.Curve.Yhat + (System.Math.Abs(Sc.CO.Rho) ^ (System.Math.Abs(RowIndex) - Sc.CO.LastRow)) * Sc.CO.LastResid
            End If
            ' The centre of both intervals is the fitted value. It is also set for row 1, even
            ' though that row gets no bounds.
            AWind.Curve.MeanLimits.Value = AWind.Curve.Yhat
            AWind.Curve.PredictionLimits.Value = AWind.Curve.Yhat
            If System.Math.Abs(RowIndex) > 1 Then
                '   Adjust leverage for the intercept
                If Sc.Mdl.NoInt = 0 Then AWind.Curve.Leverage = AWind.Curve.Leverage + 1 / Sc.SumWeights
                If AWind.Observations.Weight > 0 Then AWind.Curve.Leverage = AWind.Curve.Leverage * AWind.Observations.Weight
                ' The mean SE is sqrt(MSE*h) and the prediction SE is sqrt(MSE*(h+1)). For
                ' example, MSE 4 and h 0.25 give 1 and sqrt(5)≈2.236. A negative leverage would
                ' give NaN here.
                AWind.Curve.MeanLimits.SE = Sqrt(Sc.MSE * AWind.Curve.Leverage)
                AWind.Curve.PredictionLimits.SE = Sqrt(Sc.MSE * (AWind.Curve.Leverage + 1))
                '   Prediction interval for new Y
                AWind.Curve.PredictionLimits.Upper = AWind.Curve.Yhat + Sc.TTValue * AWind.Curve.PredictionLimits.SE
                AWind.Curve.PredictionLimits.Lower = AWind.Curve.Yhat - Sc.TTValue * AWind.Curve.PredictionLimits.SE
                '   Confidence interval for E[Y]
                AWind.Curve.MeanLimits.Upper = AWind.Curve.Yhat + Sc.TTValue * AWind.Curve.MeanLimits.SE
                AWind.Curve.MeanLimits.Lower = AWind.Curve.Yhat - Sc.TTValue * AWind.Curve.MeanLimits.SE
                'Residuals
                If AWind.EndValue <> -1.7 * 10 ^ 308 Then
                    AWind.Curve.Residual = AWind.EndValue - AWind.Curve.Yhat
                Else
                    AWind.Curve.Residual = -1.7 * 10 ^ 308
                End If
            Else
                ' With no lagged row there is no leverage, so the bounds and standard errors are
                ' marked missing while Yhat is kept.
                AWind.Curve.PredictionLimits.Upper = -1.7 * 10 ^ 308
                AWind.Curve.PredictionLimits.Lower = -1.7 * 10 ^ 308
                AWind.Curve.MeanLimits.Upper = -1.7 * 10 ^ 308
                AWind.Curve.MeanLimits.Lower = -1.7 * 10 ^ 308
                AWind.Curve.MeanLimits.SE = -1.7 * 10 ^ 308
                AWind.Curve.PredictionLimits.SE = -1.7 * 10 ^ 308
            End If
        Else
            ' A missing predictor marks every output field of the row as missing, so charts and
            ' tables skip it consistently.
            AWind.Curve.Yhat = -1.7 * 10 ^ 308
            AWind.Curve.Residual = -1.7 * 10 ^ 308
            AWind.Curve.MeanLimits.Value = -1.7 * 10 ^ 308
            AWind.Curve.PredictionLimits.Value = -1.7 * 10 ^ 308
            AWind.Curve.PredictionLimits.Upper = -1.7 * 10 ^ 308
            AWind.Curve.PredictionLimits.Lower = -1.7 * 10 ^ 308
            AWind.Curve.MeanLimits.Upper = -1.7 * 10 ^ 308
            AWind.Curve.MeanLimits.Lower = -1.7 * 10 ^ 308
            AWind.Curve.MeanLimits.SE = -1.7 * 10 ^ 308
            AWind.Curve.PredictionLimits.SE = -1.7 * 10 ^ 308
        End If
    End Sub
    ''' <summary>
    ''' Reads the centred sums in ScaledMatrix, so AccumulateSums must run first; it also allocates
    ''' PredictorMatrix, which this method fills. First pass: writes correlations into Corr and raw
    ''' (uncentred) cross-products into CrossProduct, adding back SumWeights*mean_i*mean_j. Index MC
    ''' acts as the constant column. Second pass: copies the raw products into PredictorMatrix, then
    ''' rescales CrossProduct into correlation form. Any variance, product or covariance below
    ''' GlobalSettings.ChartScale is treated as zero and sets Sc.ZWarn.
    ''' </summary>
    Public Sub ComputeCorrelations(ByRef Sc As PlotStructures.MRType, ByRef frm As ZENDEZO.PanelFrm)
        Dim i As Integer, c As Double, ixc As Integer
        Dim jyx As Integer, ixy As Integer
        ReDim Sc.Mat.Corr(Sc.MaxRIndex, Sc.MaxCIndex)
        ReDim Sc.Mat.CrossProduct(Sc.MaxRIndex, Sc.MaxCIndex)
        Dim j As Integer, Sxx As Double, Syy As Double, Sxy As Double
        Dim jxx As Integer, jxy As Integer, ixx As Integer
        Dim iyx As Integer, iyy As Integer
        With frm
            ' The starting note is written only when Sc.FrmFlag is 0.
            If Sc.FrmFlag = 0 Then StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(876280))
            For i = 1 To Sc.MC
                jxx = Sc.IR(i, i) : ixc = Sc.IC(i, i)
                ' Checks for cancellation every 50 outer rows, so large models stay interruptible
                ' without polling on every row.
                If i Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                Sxx = Sc.Mat.ScaledMatrix(jxx, ixc)
                If Sxx < GlobalSettings.ChartScale Then
                    Sxx = 0
                    Sc.ZWarn = 1
                End If
                ' Row i, column MC of CrossProduct is the constant column. It holds
                ' SumWeights*Mean(i), or SumWeights itself on the diagonal, just as a column of
                ' ones would give.
                iyx = Sc.IR(i, Sc.MC)
                iyy = Sc.IC(i, Sc.MC)
                If i < Sc.MC Then
                    Sc.Mat.CrossProduct(iyx, iyy) = Sc.SumWeights * Sc.Mat.Mean(i)
                Else
                    Sc.Mat.CrossProduct(iyx, iyy) = Sc.SumWeights
                End If
                ' Only the upper triangle, j >= i, is visited. The IR/IC maps decide where each
                ' pair is stored.
                For j = i To Sc.MC
                    jyx = Sc.IR(i, j) : ixy = Sc.IC(i, j)
                    jxy = Sc.IR(j, j) : ixx = Sc.IC(j, j)
                    ' SST is taken from the centred diagonal entry of the MC index before any
                    ' zeroing below.
                    If i = Sc.MC And j = Sc.MC Then Sc.SST = Sc.Mat.ScaledMatrix(jyx, ixy)
                    Syy = Sc.Mat.ScaledMatrix(jxy, ixx)
                    If Syy < GlobalSettings.ChartScale Then
                        Syy = 0
                        Sc.ZWarn = 1
                    End If
                    ' The denominator is sqrt(Sxx*Syy). When the product falls below the threshold
                    ' it becomes 0, and the Corr entry keeps the zero that ReDim gave it.
                    c = Sxx * Syy
                    If c < GlobalSettings.ChartScale Then
                        c = 0
                        Sc.ZWarn = 1
                    Else
                        c = System.Math.Sqrt(c)
                    End If
                    Sxy = Sc.Mat.ScaledMatrix(jyx, ixy)
                    If i < Sc.MC And j < Sc.MC Then
                        ' Turns a centred sum back into a raw one. For example, means 2 and 3 over
                        ' 10 rows add 60 to Sxy.
                        Sc.Mat.CrossProduct(jyx, ixy) = Sxy + Sc.SumWeights * Sc.Mat.Mean(i) * Sc.Mat.Mean(j)
                    End If
                    ' Only positive covariances are snapped to zero when tiny. Negative ones pass
                    ' through unchanged.
                    If Sxy > 0 Then
                        If System.Math.Abs(Sxy) < GlobalSettings.ChartScale Then
                            Sxy = 0
                            Sc.ZWarn = 1
                        End If
                    End If
                    ' Example: Sxx 4, Syy 9 and Sxy 3 give c 6 and a correlation of 0.5.
                    If c > 0 Then Sc.Mat.Corr(jyx, ixy) = Sxy / c
                Next
            Next
            '  Copy the cross products into XX
            ChartHelpers.PollForCancel()
            ' PredictorMatrix must get its copy here, because the next loop overwrites
            ' CrossProduct with scaled values.
            For i = 1 To Sc.MC
                For j = i To Sc.MC
                    jyx = Sc.IR(i, j) : ixy = Sc.IC(i, j)
                    Sc.Mat.PredictorMatrix(jyx, ixy) = Sc.Mat.CrossProduct(jyx, ixy)
                Next
            Next
            ' Normalises the raw products in place. Each diagonal entry is set to 1 only after its
            ' row is done, and column j's diagonal only when row j is reached. So Sxx and Syy
            ' always read raw sums that have not yet been overwritten.
            For i = 1 To Sc.MC
                If i Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                jxx = Sc.IR(i, i) : ixc = Sc.IC(i, i)
                Sxx = Sc.Mat.CrossProduct(jxx, ixc)
                If Sxx < GlobalSettings.ChartScale Then
                    Sxx = 0
                    Sc.ZWarn = 1
                End If
                For j = i + 1 To Sc.MC
                    jyx = Sc.IR(i, j) : ixy = Sc.IC(i, j)
                    jxy = Sc.IR(j, j) : ixx = Sc.IC(j, j)
                    Syy = Sc.Mat.CrossProduct(jxy, ixx)
                    If Syy < GlobalSettings.ChartScale Then
                        Syy = 0
                        Sc.ZWarn = 1
                    End If
                    c = Sxx * Syy
                    If c < GlobalSettings.ChartScale Then
                        c = 0
                        Sc.ZWarn = 1
                    Else
                        c = System.Math.Sqrt(c)
                    End If
                    Sxy = Sc.Mat.CrossProduct(jyx, ixy)
                    If Sxy > 0 Then
                        If System.Math.Abs(Sxy) < GlobalSettings.ChartScale Then
                            Sxy = 0
                            Sc.ZWarn = 1
                        End If
                    End If
                    ' A zero denominator stores 0, so no entry keeps an unscaled raw product.
                    If c > 0 Then
                        Sc.Mat.CrossProduct(jyx, ixy) = Sxy / c
                    Else
                        Sc.Mat.CrossProduct(jyx, ixy) = 0
                    End If
                Next
                Sc.Mat.CrossProduct(jxx, ixc) = 1
            Next
            ChartHelpers.PollForCancel()
        End With
    End Sub
    ''' <summary>
    ''' Resets the fit state and reallocates every matrix and vector, then builds the means and
    ''' centred cross-products in one pass over the used rows. It uses an updating formula and never
    ''' stores the data. Each value is the quasi-difference c = x - Rho*x_prev, so the sums describe
    ''' the transformed series.
    ''' </summary>
    Public Sub AccumulateSums(ByRef Sc As PlotStructures.MRType, _
        ByRef frm As ZENDEZO.PanelFrm)
        Dim p As Integer, i As Integer, c As Double, x As AnalysisModels.MLObsType, _
            Xc As AnalysisModels.MLObsType, v As Double, w As Double, _
            ixy As Integer, PrevRow As Integer, CurRow As Integer, ix As Integer, _
            j As Integer, k As Integer, jy As Integer, jyy As Integer, Syy As Double
        ' BuiltFlag stays 0 unless at least one row is accumulated, so callers can tell whether
        ' there is an empty result.
        Sc.BuiltFlag = 0
        Sc.Warning = ""
        ReDim Sc.Mat.ScaledMatrix(Sc.MaxRIndex, Sc.MaxCIndex)
        ReDim Sc.Mat.DataMatrix(Sc.MaxRIndex, Sc.MaxCIndex)
        ReDim Sc.Mat.ConstraintMatrix(Sc.MaxRIndex, Sc.MaxCIndex)
        ReDim Sc.Mat.PredictorMatrix(Sc.MaxRIndex, Sc.MaxCIndex)
        ReDim Sc.Mat.Mean(Sc.MC)
        ReDim Sc.Mat.Beta(Sc.MC)
        ReDim Sc.Mat.IncSeqSS(Sc.MC)
        ReDim Sc.Mat.MinHold(Sc.MC)
        ReDim Sc.Mat.MaxHold(Sc.MC)
        ReDim Sc.Mat.SeBeta(Sc.MC)
        ReDim Sc.Mat.StdBeta(Sc.MC)
        ReDim Sc.Mat.TvBeta(Sc.MC)
        ReDim Sc.Mat.TpBeta(Sc.MC)
        ReDim Sc.Mat.SquaredR2(Sc.MC)
        ReDim Sc.Mat.SamplePartialR2(Sc.MC)
        ReDim Sc.Mat.InvDiag(Sc.MC)
        ReDim Sc.Mat.SimpleCorr(Sc.MC)
        ReDim Sc.Mat.PartialCorr(Sc.MC)
        ReDim Sc.Mat.IncSeqSS(Sc.MC)
        ReDim Sc.Mat.LastSS(Sc.MC)
        ReDim Sc.Mat.VarianceInflation(Sc.MC)
        Sc.N = 0
        Sc.SumWeights = 0
        For i = 1 To Sc.MC
            ' Min and max start at the opposite extremes, so the first value seen replaces both.
            Sc.Mat.MinHold(i) = 1.7 * 10 ^ 308
            Sc.Mat.MaxHold(i) = -1.7 * 10 ^ 308
        Next
        ' On Cochrane–Orcutt iterations after the first, the first used row is skipped because it
        ' has no predecessor to difference against. On iteration 0, Row(0) serves as the
        ' predecessor.
        If Sc.CO.iter = 0 Then p = 1 Else p = 2
        For ix = p To Sc.NumRows.Used
            CurRow = Sc.ArrayData.Row(ix)
            PrevRow = Sc.ArrayData.Row(ix - 1)
            If ix Mod 500 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(570508) & CurRow)
            End If
            RegressionReport4.BuildObservation(PrevRow, Sc, Xc)
            RegressionReport4.BuildObservation(CurRow, Sc, x)
            '   Weight (should always be one)
            w = 1
            Sc.N = Sc.N + 1
            ' v keeps the weight total from before this row, which the cross-product update needs.
            v = Sc.SumWeights
            Sc.SumWeights = Sc.SumWeights + w
            For j = 1 To Sc.NAX1
                i = Sc.Indices(j)
                c = x.Xd(i) - Sc.CO.Rho * Xc.Xd(i)
                If c < Sc.Mat.MinHold(i) Then Sc.Mat.MinHold(i) = c
                If c > Sc.Mat.MaxHold(i) Then Sc.Mat.MaxHold(i) = c
                Syy = 0
                If Sc.N > 1 Then
                    ' The mean moves by w*(c-mean)/W. The cross-product gains
                    ' (v/W)*w*(c_i-mean_i)*(c_k-mean_k), using means not yet updated for this row.
                    ' For example, values 2 then 4: the mean goes 2 then 3, and the sum of squares
                    ' becomes 1*(2/2)*2 = 2, which equals (2-3)^2 + (4-3)^2.
                    If Sc.SumWeights > 0 Then Syy = w * (c - Sc.Mat.Mean(i)) / Sc.SumWeights
                    Sc.Si = v * Syy
                    ' For k > j, Mean(jy) is updated only when the outer loop reaches k. So every
                    ' product in this row uses old means, and that order must be kept.
                    For k = j To Sc.NAX1
                        jy = Sc.Indices(k)
                        jyy = Sc.IR(jy, i) : ixy = Sc.IC(jy, i)
                        c = x.Xd(jy) - Sc.CO.Rho * Xc.Xd(jy)
                        Sc.Mat.ScaledMatrix(jyy, ixy) = Sc.Mat.ScaledMatrix(jyy, ixy) + Sc.Si * (c - Sc.Mat.Mean(jy))
                    Next
                Else
                    ' The first row only sets the means. With W 1 the mean jumps straight to c.
                    If Sc.SumWeights > 0 Then Syy = w * (c - Sc.Mat.Mean(i)) / Sc.SumWeights
                End If
                Sc.Mat.Mean(i) = Sc.Mat.Mean(i) + Syy
            Next
        Next
        If Sc.N > 0 And Sc.SumWeights > 0 Then Sc.BuiltFlag = 1
        ' Error degrees of freedom are N + NoInt - MC. For example, 30 rows, MC 4 and an intercept
        ' give 26.
        Sc.DFe = Sc.N + Sc.Mdl.NoInt - Sc.MC
    End Sub
    ''' <summary>
    ''' Bootstrap for the fitted model. It keeps the full-data betas, draws Nb resampled row orders
    ''' on a clone of Sc, refits each one through RunRobustIteration, and copies the replicate betas
    ''' back. It then sets percentile-type limits for each beta, for R2, and for the fitted and
    ''' predicted values of rows whose response is missing.
    ''' </summary>
    Public Sub RunBootstrap(ByRef Sc As PlotStructures.MRType, ByRef frm As ZENDEZO.PanelFrm)
        Dim Temp As Double, j As Integer, Sy As Double, x As Double
        Dim cr As Integer, jr As Integer, c As Integer
        Dim MR(1) As PlotStructures.MRType
        Dim bIter As Integer, iRc As Integer, Nb As Integer
        Dim RandomRows() As Integer
        Dim Dfy() As Double
        Dim Xc As AnalysisModels.MLObsType
        Dim yv As Double, Xv As Double, Yhat As Double
        Dim i As Integer, iy As Integer
        Nb = Sc.BT.Nb
        bIter = Sc.NumRows.Used
        'Save some of B
        Sc.BT.Beta = New Double(Sc.NX) {}
        ReDim Sc.BT.MRB.B(Sc.NX)
        For j = 0 To Sc.NAX
            i = Sc.Indices(j)
            ReDim Sc.BT.MRB.B(i).X(Nb)
            Sc.BT.Beta(i) = Sc.Mat.Beta(i)
        Next
        ReDim Sc.BT.MRB.R2.X(Nb)
        Sc.BT.NXVals = Sc.NumRows.YMissing
        'If we have Xvalues, declare memory for Bounds
        If Sc.BT.NXVals > 0 Then
            'Get raw DfBetas values, need CV for Bound calcs
            ReDim Dfy(bIter)
            ' The DfBetas option is switched off while influence values are computed here, and
            ' restored afterwards.
            c = Sc.DfBetasFlag
            Sc.DfBetasFlag = 0
            Sy = 0
            For jr = 1 To bIter
                cr = Sc.ArrayData.RowNM(jr)
                RegressionReport4.BuildObservation(cr, Sc, Xc)
                x = Xc.Xd(Sc.MCY)
                RegressionReport4.ComputeInfluence(cr, Sc, Xc)
                Yhat = Sc.Row.Yhat
                ' Each residual is scaled by sqrt(|1-h|/weight). For example, a residual of 2 with
                ' h 0.75 and weight 1 becomes 2/0.5 = 4. When the scale is 0 the raw residual is
                ' used instead.
                Temp = Sqrt(System.Math.Abs(1 - Sc.Row.Hat) / Xc.Weight)
                If Temp > 0 Then
                    Dfy(jr) = (x - Yhat) / Temp
                Else
                    Dfy(jr) = x - Yhat
                End If
                Sy = Sy + Dfy(jr)
            Next
            ' The scaled residuals are centred to mean zero, so adding them to the replicate
            ' predictions below does not shift the centre of the prediction limits.
            Sy = Sy / bIter
            For jr = 1 To bIter
                Dfy(jr) = Dfy(jr) - Sy
            Next
            ReDim Sc.BT.MRB.YCL(Sc.BT.NXVals)
            ReDim Sc.BT.MRB.YPL(Sc.BT.NXVals)
            For i = 1 To Sc.BT.NXVals
                ReDim Sc.BT.MRB.YCL(i).X(Nb)
                ReDim Sc.BT.MRB.YPL(i).X(Nb)
                cr = Sc.ArrayData.RowNY(i)
                RegressionReport4.BuildObservation(cr, Sc, Xc)
                RegressionReport4.ComputeInfluence(cr, Sc, Xc)
                ' The point estimate for both bootstrap intervals is the full-data fitted value of
                ' that row.
                Sc.BT.MRB.YCL(i).Value = Sc.Row.Yhat
                Sc.BT.MRB.YPL(i).Value = Sc.Row.Yhat
            Next 'I
            Sc.DfBetasFlag = c
        End If
        Sc.BT.N = bIter
        ' Resampling overwrites ArrayData.Row, so it works on a clone and leaves Sc's row order
        ' intact.
        MR(1) = CType(Sc.Clone, PlotStructures.MRType)
        With MR(1).BT
            'Begin J LOOP
            For .j = 1 To Nb
                If MR(1).BT.j Mod 20 = 0 Then StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(963946) & MR(1).BT.j)
                If MR(1).BT.j Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ChartHelpers.GenerateRandomIndices(MR(1).BT.N, RandomRows)
                'Set row numbers equal to random selection
                For cr = 1 To bIter
                    ' Each replicate replaces the row order with used rows picked by the random
                    ' indices. The fit routines then follow Row as usual.
                    MR(1).ArrayData.Row(cr) = MR(1).ArrayData.RowUsed(RandomRows(cr))
                Next
                ' A failed refit is retried up to Redos times. The first call that leaves Trouble
                ' at 0 ends the retries.
                For c = 1 To MR(1).BT.Redos
                    RunRobustIteration(MR(1), frm)
                    If MR(1).BT.Trouble = 0 Then Exit For
                Next
                'Get Out if Redo  has Failed
                If MR(1).BT.Trouble > 0 Then
                    ' If retries still fail, the whole bootstrap stops here. Sc.BT is not updated
                    ' and no limits are computed.
                    Exit Sub
                End If
                'Monitor Progress every 100 runs
                If MR(1).BT.j Mod 100 = 0 Then
                    StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(963946) & MR(1).BT.j)
                    ChartHelpers.PollForCancel()
                End If
            Next 'Bootstraps  J
        End With
        ' Only the bootstrap part of the clone is copied back, so Sc keeps its own full-data fit.
        Sc.BT = CType(MR(1).BT.Clone, PlotStructures.BootType)
        'Have to get the Confidence Levels
        For iy = 1 To Sc.NumRows.YMissing
            'Get Confidence bounds for Yblue
            Sc.BT.MRB.YCL(iy).Min = -1.7 * 10 ^ 308
            Sc.BT.MRB.YCL(iy).Max = Abs(-1.7 * 10 ^ 308)
            Sc.BT.MRB.YPL(iy).Min = -1.7 * 10 ^ 308
            Sc.BT.MRB.YPL(iy).Max = Abs(-1.7 * 10 ^ 308)
            cr = Sc.ArrayData.RowNY(iy)
            RegressionReport4.BuildObservation(cr, Sc, Xc)
            For iRc = 1 To Nb
                'Get raw Yblue Values
                If Sc.Mdl.NoInt = 0 Then
                    yv = Sc.BT.MRB.B(0).X(iRc)
                Else
                    yv = 0
                End If
                x = 0
                For j = 1 To Sc.NAX
                    i = Sc.Indices(j)
                    Temp = Sc.BT.MRB.B(i).X(iRc)
                    Xv = Xc.Xd(i)
                    yv = yv + Temp * Xv
                    ' x adds up x'(b* - b), which is how far this replicate's prediction moves
                    ' from the full-data fit.
                    x = x + Xv * (Temp - Sc.Mat.Beta(i))
                Next
                'Adjusted Y
                Sy = TextBuilder.NextDouble()
                ' Turns a draw Sy in [0,1) into a residual slot from 1 to bIter. For example,
                ' bIter 40 and Sy 0.99 give slot 40.
                cr = Int(bIter * Sy + 1)
                x = x - Dfy(cr)
                Sc.BT.MRB.YCL(iy).X(iRc) = yv
                ' The prediction value is yv - x'(b*-b) + Dfy(slot). It adds back a randomly
                ' chosen centred residual, so the prediction limits also cover noise around a new
                ' observation.
                Sc.BT.MRB.YPL(iy).X(iRc) = yv - x
            Next 'iRc
            RegressionReport3.ComputeBootLimits(Nb, Sc.BT.NAlphas, Sc.BT.Percentiles, Sc.BT.CL_Type, Sc.BT.Alpha, Sc.BT.MRB.YCL(iy))
            RegressionReport3.ComputeBootLimits(Nb, Sc.BT.NAlphas, Sc.BT.Percentiles, Sc.BT.CL_Type, Sc.BT.Alpha, Sc.BT.MRB.YPL(iy))
        Next
        'Bounds for Beta
        If Sc.Mdl.NoInt = 0 Then
            Sc.BT.MRB.B(0).Value = Sc.Mat.Beta(0)
            Sc.BT.MRB.B(0).Min = -1.7 * 10 ^ 308
            Sc.BT.MRB.B(0).Max = Abs(-1.7 * 10 ^ 308)
            RegressionReport3.ComputeBootLimits(Nb, Sc.BT.NAlphas, Sc.BT.Percentiles, Sc.BT.CL_Type, Sc.BT.Alpha, Sc.BT.MRB.B(0))
        End If
        For j = 1 To Sc.NAX
            i = Sc.Indices(j)
            Sc.BT.MRB.B(i).Value = Sc.Mat.Beta(i)
            Sc.BT.MRB.B(i).Min = -1.7 * 10 ^ 308
            Sc.BT.MRB.B(i).Max = Abs(-1.7 * 10 ^ 308)
            RegressionReport3.ComputeBootLimits(Nb, Sc.BT.NAlphas, Sc.BT.Percentiles, Sc.BT.CL_Type, Sc.BT.Alpha, Sc.BT.MRB.B(i))
            Sc.BT.MRB.R2.Value = Sc.R2
            Sc.BT.MRB.R2.Min = 0
            Sc.BT.MRB.R2.Max = 1
            RegressionReport3.ComputeBootLimits(Nb, Sc.BT.NAlphas, Sc.BT.Percentiles, Sc.BT.CL_Type, Sc.BT.Alpha, Sc.BT.MRB.R2)
        Next
    End Sub
    ''' <summary>
    ''' Refits one bootstrap replicate and stores its betas in slot Sc.BT.j of BT.MRB.B. With
    ''' Rob.Active 0 it runs one plain fit into Beta row 0. Otherwise it repeats robust fits until
    ''' the largest beta change falls below MinBetaChng, starting from the second pass, or until
    ''' MaxIters+1 passes are done.
    ''' </summary>
    Public Sub RunRobustIteration(ByRef Sc As PlotStructures.MRType, _
                                  ByRef frm As ZENDEZO.PanelFrm)
        'Est Robust Regression
        Dim j As Integer, i As Integer
        If Sc.Rob.Active = 0 Then
            ReDim Sc.Rob.Beta(0, Sc.NX)
            ReDim Sc.Rob.LastBeta(Sc.NX)
            ReDim Sc.Rob.MaxChange(0)
            Sc.Rob.iter = 0
            RegressionEngine.FitRobustRegression(Sc, frm)
            For i = 0 To Sc.NAX
                j = Sc.Indices(i)
                Sc.BT.MRB.B(j).X(Sc.BT.j) = Sc.Rob.Beta(0, j)
            Next
        Else
            ' The per-iteration arrays are reallocated for each replicate, so no history carries
            ' over between replicates.
            ReDim Sc.Rob.MAD(Sc.Rob.MaxIters)
            ReDim Sc.Rob.R25(Sc.Rob.MaxIters)
            ReDim Sc.Rob.R50(Sc.Rob.MaxIters)
            ReDim Sc.Rob.R75(Sc.Rob.MaxIters)
            ReDim Sc.Rob.R100(Sc.Rob.MaxIters)
            ReDim Sc.Rob.RobustLimit(Sc.Rob.MaxIters)
            ReDim Sc.Rob.MaxChange(Sc.Rob.MaxIters)
            ReDim Sc.Rob.Beta(Sc.Rob.MaxIters, Sc.NX)
            ReDim Sc.Rob.LastBeta(Sc.NX)
            With Sc.Rob
                For .iter = 0 To .MaxIters
                    RegressionEngine.FitRobustRegression(Sc, frm)
                    RegressionEngine.ComputeRobustStats(Sc, frm)
                    ' On convergence iter is increased before Exit For. If the loop runs out, For
                    ' leaves iter at MaxIters+1. Either way iter-1 is the last completed pass. For
                    ' example, convergence at pass 3 stores Beta(3,·).
                    If Sc.Rob.MaxChange(Sc.Rob.iter) < Sc.Rob.MinBetaChng And Sc.Rob.iter > 0 Then .iter = .iter + 1 : Exit For
                Next
            End With
            'Store this run of the betas
            For i = 0 To Sc.NAX
                j = Sc.Indices(i)
                Sc.BT.MRB.B(j).X(Sc.BT.j) = Sc.Rob.Beta(Sc.Rob.iter - 1, j)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Cochrane–Orcutt loop. It runs only when there are more used rows than NAX1+2. Rho starts at
    ''' 0 and FitRegression is called again until Rho changes by less than MinBetaChange, from the
    ''' second pass on, or until MaxIters+1 passes are done.
    ''' </summary>
    Public Sub EstimateCochraneOrcutt(ByRef Sc As PlotStructures.MRType, ByRef frm As ZENDEZO.PanelFrm)
        Dim i As Integer 'Number
        Dim X0 As Double
        Dim Lagged_Residuals(Sc.NAX1, Sc.NumRows.Used) As Double
        If Sc.NumRows.Used > Sc.NAX1 + 2 Then
            ReDim Sc.CO.Mean(Sc.NAX1)
            ReDim Sc.CO.SD(Sc.NAX1)
            ReDim Sc.CO.Min(Sc.NAX1)
            ReDim Sc.CO.Max(Sc.NAX1)
            For i = 1 To Sc.NAX1
                Sc.CO.Max(i) = -1.7 * 10 ^ 308
                Sc.CO.Min(i) = 1.7 * 10 ^ 308
            Next i
            ReDim Sc.CO.MaxChange(Sc.CO.MaxIters)
            ReDim Sc.CO.Beta(Sc.CO.MaxIters, Sc.NAX1)
            ReDim Sc.CO.LastBeta(Sc.NAX1)
            ' Rho must start at 0 so the first pass is an ordinary fit on undifferenced data.
            Sc.CO.Rho = 0
            With Sc.CO
                For .iter = 0 To .MaxIters
                    X0 = Sc.CO.Rho
                    RegressionEngine.FitRegression(Sc, frm)
                    If Abs(X0 - Sc.CO.Rho) < .MinBetaChange And .iter > 0 Then
                        .iter = .iter + 1
                        Exit For
                    End If
                Next
            End With
            ' X0 holds the Rho that was in place when the final FitRegression call started.
            ' Restoring it keeps Sc.CO.Rho matched to that fit.
            Sc.CO.Rho = X0
        End If
    End Sub
    ''' <summary>
    ''' Returns a residual from the Cochrane–Orcutt betas in row Jvd of CO.Beta, for the row at
    ''' position Xav of ArrayData.Row. The parameter frm holds the model record. XwC and XwOld are
    ''' filled by this call. Any case it cannot compute returns the missing value.
    ''' </summary>
    Public Function GetLaggedResidual(ByRef Mode As Integer, ByRef Xav As Integer, ByRef Jvd As Integer, _
                    ByRef frm As PlotStructures.MRType, ByRef XwC As AnalysisModels.MLObsType, _
                    ByRef XwOld As AnalysisModels.MLObsType) As Double
        '   Get X.Rho_*XCalc() for
        '       Ordinary, Potthoff and vd Knaap, (Xav=1, Mode=0), Xav=0, Mode=0
        '       and Freeman Tukey (Xav=0, Mode>0)
        Dim i As Integer, j As Integer
        Dim Sx As Double, Xi As Double, Yp As Double
        Dim j2 As Integer, j1 As Integer
        ' Mode 0 uses the undifferenced form. The intercept is scaled up by 1/(1-Rho); for
        ' example, intercept 2 with Rho 0.5 counts as 4. Raw predictors are then multiplied by the
        ' betas.
        If Mode = 0 Then 'Ordinary
            'XAV = 1 for row Xav, 0 if Xav<=0
            If Xav > 0 Then  'Only last row is excluded
                'y1
                'Only do one within the base periods
                'make base Yp
                j1 = frm.ArrayData.Row(Xav)
                RegressionReport4.BuildObservation(j1, frm, XwC) 'Get Y values
                Yp = XwC.Xd(frm.MCY) 'y1
                If Yp <> -1.7 * 10 ^ 308 Then
                    Xi = frm.CO.Beta(Jvd, 0) / (1 - frm.CO.Rho)
                    For j = 1 To frm.NAX
                        i = frm.Indices(j)
                        Xi = Xi + XwC.Xd(i) * frm.CO.Beta(Jvd, i)
                    Next
                    GetLaggedResidual = Yp - Xi
                Else : GetLaggedResidual = -1.7 * 10 ^ 308
                End If
            Else : GetLaggedResidual = -1.7 * 10 ^ 308
            End If
        ElseIf Xav > 1 Then 'PottToF, VdknToF for FreemanT $xav -1 ,rho=0
            'get y1-(rho*y0)
            'make base Yp
            'Pass in the residuals, shift by one location: Actually shift the row numbers later than one
            j2 = frm.ArrayData.Row(Xav - 1)
            j1 = frm.ArrayData.Row(Xav)
            'Get the original Y,X's for beta
            RegressionReport4.BuildObservation(j2, frm, XwOld) 'Get X values
            RegressionReport4.BuildObservation(j1, frm, XwC) 'Get Y values
            Yp = XwC.Xd(frm.MCY) - frm.CO.Rho * XwOld.Xd(frm.MCY) 'y1-rho+y0
            ' Only the differenced response is compared with the missing marker.
            If Yp <> -1.7 * 10 ^ 308 Then
                Xi = frm.CO.Beta(Jvd, 0)
                For j = 1 To frm.NAX
                    i = frm.Indices(j)
                    Sx = XwC.Xd(i) - frm.CO.Rho * XwOld.Xd(i)
                    Xi = Xi + Sx * frm.CO.Beta(Jvd, i)
                Next
                GetLaggedResidual = Yp - Xi
            Else : GetLaggedResidual = -1.7 * 10 ^ 308
            End If
        Else : GetLaggedResidual = -1.7 * 10 ^ 308
        End If
    End Function
    ''' <summary>
    ''' Fills Sc.AllRows and Sc.Oh from the panel settings, then applies the output preset chosen in
    ''' Pan(240). The three table strings are joined and read as fixed 4-character panel indices.
    ''' For example, 12 characters give three indices, taken from characters 1–4, 5–8 and 9–12.
    ''' </summary>
    Public Sub ApplyOutputOptions(ByRef Sc As PlotStructures.MRType, ByRef Pan As Reporting2.PanelObjType())
        Dim j As Integer, i As Integer
        Dim s As String
        Sc.AllRows = Math.Abs(Pan(106).V(0))
        s = StringTable.ReadString(1265667)
        s = s & StringTable.ReadString(1265772)
        s = s & StringTable.ReadString(1265869)
        Sc.NOh = Len(s) / 4
        ReDim Sc.Oh(Sc.NOh)
        For j = 1 To Sc.NOh
            i = Val(Mid(s, (j - 1) * 4 + 1, 4))
            ' Oh keeps each listed option's state from before the preset: the index is negative
            ' when the option was off.
            If Pan(i).V(0) = 0 Then Sc.Oh(j) = -i Else Sc.Oh(j) = i
        Next
        ' Preset 1 switches every listed option on. Presets 2 to 6 switch them all off and then
        ' turn on a fixed set. Any other value leaves the panel unchanged.
        Select Case Pan(240).V(0)
            Case 1
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 1
                Next
            Case 2
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                ' Only preset 2 also clears AllRows.
                Sc.AllRows = 0
                Pan(257).V(0) = 1
                Pan(214).V(0) = 1
                Pan(216).V(0) = 1
                Pan(198).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(231).V(0) = 1
                Pan(235).V(0) = 1
                Pan(221).V(0) = 1
                Pan(222).V(0) = 1
            Case 3
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(212).V(0) = 1
                Pan(214).V(0) = 1
                Pan(215).V(0) = 1
                Pan(242).V(0) = 1
                Pan(216).V(0) = 1
                Pan(288).V(0) = 1
                Pan(255).V(0) = 1
                Pan(221).V(0) = 1
                Pan(223).V(0) = 1
                Pan(224).V(0) = 1
                Pan(198).V(0) = 1
                Pan(199).V(0) = 1
                Pan(113).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(231).V(0) = 1
                Pan(232).V(0) = 1
                Pan(235).V(0) = 1
                Pan(234).V(0) = 1
            Case 4
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(214).V(0) = 1
                Pan(215).V(0) = 1
                Pan(216).V(0) = 1
                Pan(255).V(0) = 1
                Pan(256).V(0) = 1
                Pan(221).V(0) = 1
                Pan(223).V(0) = 1
                Pan(224).V(0) = 1
                Pan(198).V(0) = 1
                Pan(113).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(231).V(0) = 1
                Pan(232).V(0) = 1
                Pan(235).V(0) = 1
                Pan(234).V(0) = 1
                Pan(236).V(0) = 1
                Pan(230).V(0) = 1
            Case 5
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(213).V(0) = 1
                Pan(215).V(0) = 1
                Pan(216).V(0) = 1
                Pan(288).V(0) = 1
                Pan(198).V(0) = 1
                Pan(199).V(0) = 1
                Pan(116).V(0) = 1
                Pan(231).V(0) = 1
                Pan(232).V(0) = 1
                Pan(234).V(0) = 1
            Case 6
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(214).V(0) = 1
                Pan(198).V(0) = 1
                Pan(199).V(0) = 1
                Pan(217).V(0) = 1
                Pan(218).V(0) = 1
                Pan(225).V(0) = 1
                Pan(226).V(0) = 1
                Pan(227).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(234).V(0) = 1
        End Select
    End Sub
    ''' <summary>
    ''' Same preset logic as ApplyOutputOptions. Only the first table string differs, so the list of
    ''' option indices it reads and resets differs too.
    ''' </summary>
    Public Sub ApplyReportOptions(ByRef Sc As PlotStructures.MRType, ByRef Pan As Reporting2.PanelObjType())
        'Handles Xvals
        Dim j As Integer, i As Integer
        Dim s As String
        Sc.AllRows = Math.Abs(Pan(106).V(0))
        s = StringTable.ReadString(1273817)
        s = s & StringTable.ReadString(1265772)
        s = s & StringTable.ReadString(1265869)
        Sc.NOh = Len(s) / 4
        ReDim Sc.Oh(Sc.NOh)
        For j = 1 To Sc.NOh
            i = Val(Mid(s, (j - 1) * 4 + 1, 4))
            If Pan(i).V(0) = 0 Then Sc.Oh(j) = -i Else Sc.Oh(j) = i
        Next
        Select Case Pan(240).V(0)
            Case 1
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 1
                Next
            Case 2
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Sc.AllRows = 0
                Pan(257).V(0) = 1
                Pan(214).V(0) = 1
                Pan(216).V(0) = 1
                Pan(198).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(231).V(0) = 1
                Pan(235).V(0) = 1
                Pan(221).V(0) = 1
                Pan(222).V(0) = 1
            Case 3
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(212).V(0) = 1
                Pan(214).V(0) = 1
                Pan(215).V(0) = 1
                Pan(242).V(0) = 1
                Pan(216).V(0) = 1
                Pan(288).V(0) = 1
                Pan(255).V(0) = 1
                Pan(221).V(0) = 1
                Pan(223).V(0) = 1
                Pan(224).V(0) = 1
                Pan(198).V(0) = 1
                Pan(199).V(0) = 1
                Pan(113).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(231).V(0) = 1
                Pan(232).V(0) = 1
                Pan(235).V(0) = 1
                Pan(234).V(0) = 1
            Case 4
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(214).V(0) = 1
                Pan(215).V(0) = 1
                Pan(216).V(0) = 1
                Pan(255).V(0) = 1
                Pan(256).V(0) = 1
                Pan(221).V(0) = 1
                Pan(223).V(0) = 1
                Pan(224).V(0) = 1
                Pan(198).V(0) = 1
                Pan(113).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(231).V(0) = 1
                Pan(232).V(0) = 1
                Pan(235).V(0) = 1
                Pan(234).V(0) = 1
                Pan(236).V(0) = 1
                Pan(230).V(0) = 1
            Case 5
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(213).V(0) = 1
                Pan(215).V(0) = 1
                Pan(216).V(0) = 1
                Pan(288).V(0) = 1
                Pan(198).V(0) = 1
                Pan(199).V(0) = 1
                Pan(116).V(0) = 1
                Pan(231).V(0) = 1
                Pan(232).V(0) = 1
                Pan(234).V(0) = 1
            Case 6
                For j = 1 To Sc.NOh
                    Pan(System.Math.Abs(Sc.Oh(j))).V(0) = 0
                Next
                Pan(257).V(0) = 1
                Pan(214).V(0) = 1
                Pan(198).V(0) = 1
                Pan(199).V(0) = 1
                Pan(217).V(0) = 1
                Pan(218).V(0) = 1
                Pan(225).V(0) = 1
                Pan(226).V(0) = 1
                Pan(227).V(0) = 1
                Pan(116).V(0) = 1
                Pan(119).V(0) = 1
                Pan(234).V(0) = 1
        End Select
    End Sub
    ''' <summary>
    ''' Copies the active predictor block of PredictorMatrix into a 1-based square PredictorInverse,
    ''' then inverts it in place and gets its determinant. With an intercept the matrix has NAX+1
    ''' slots. The entry at Indices(NAX+1) moves to slot 1 and the others shift up one. For example,
    ''' with NAX 2: Indices(1)→2, Indices(2)→3, Indices(3)→1.
    ''' </summary>
    Public Sub BuildXxInverse(ByRef Sc As PlotStructures.MRType)
        Dim ixy As Integer, iyx As Integer
        Dim X10 As Double, Det As Double
        Dim Jyd As Integer, Ixd As Integer, jyy As Integer
        Dim j As Integer, i As Integer, b As Integer, jy As Integer
        If Sc.Mdl.NoInt = 0 Then
            b = Sc.NAX + 1
            ReDim Sc.Mat.PredictorInverse(b, b)
            For j = 1 To b
                i = Sc.Indices(j)
                If j <= Sc.NAX Then Jyd = j + 1 Else Jyd = 1
                For jy = 1 To b
                    jyy = Sc.Indices(jy)
                    If jy <= Sc.NAX Then Ixd = jy + 1 Else Ixd = 1
                    iyx = Sc.IR(i, jyy) : ixy = Sc.IC(i, jyy)
                    Sc.Mat.PredictorInverse(Jyd, Ixd) = Sc.Mat.PredictorMatrix(iyx, ixy)
                Next
            Next
        Else
            ' Without an intercept the predictors keep their order in slots 1 to NAX.
            b = Sc.NAX
            ReDim Sc.Mat.PredictorInverse(b, b)
            For j = 1 To b
                i = Sc.Indices(j)
                For jy = 1 To b
                    jyy = Sc.Indices(jy)
                    iyx = Sc.IR(i, jyy) : ixy = Sc.IC(i, jyy)
                    Sc.Mat.PredictorInverse(j, jy) = Sc.Mat.PredictorMatrix(iyx, ixy)
                Next
            Next
        End If
        '  For inverting
        X10 = GlobalSettings.ChartScale
        ' GlobalSettings.ChartScale is passed as the tolerance, the same small-value threshold
        ' used when the correlations are built.
        MatrixPrintHelpers.InvertWithDeterminant(Sc.Mat.PredictorInverse, b, Det, X10)
    End Sub
End Module
End Namespace
