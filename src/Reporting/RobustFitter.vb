' Runs one step of an iteratively reweighted robust regression and rebuilds the weighted moment
' sums for it. It reads the residuals of the previous iteration (Rob.iter - 1), scales them by
' that iteration's MAD, and applies the psi function chosen by Rob.bx to get each row's psi value
' and slope. A first pass over the used rows gathers these, together with the weighted mean slope
' Rob.A. A second pass, which needs A and Lambda from the whole first pass, replaces each row's
' response with a pseudo-value and folds the row into running weighted means, min/max and the
' scaled cross-product matrix. Dim1 is both input and output: its matrices are reallocated, and N,
' SumWeights, BuiltFlag and DFe are rewritten.
Namespace Reporting
Module RobustFitter
    Public Sub ComputeRobustFit(ByRef Dim1 As PlotStructures.MRType, ByRef Space1 As ZENDEZO.PanelFrm)
        Dim PreviousIter As Integer = SpecialFunctions.Add(Dim1.Rob.iter - 1, 0)
        Dim Var2 As Integer
        Dim Xd2 As Double
        Dim Mn, S1, Mn2 As Integer
        Dim Sd1 As Double
        Dim Wi As Double
        Dim ObsRec As AnalysisModels.MLObsType

        With Dim1
            Dim1.BuiltFlag = 0
            Dim1.Warning = ""

            ' ReDim without Preserve discards the previous matrices and zeroes them. Because the
            ' means start at zero, the first accumulated row sets each mean to its own value.
            ReDim .Mat.ScaledMatrix(Dim1.MaxRIndex, Dim1.MaxCIndex)
            ReDim .Mat.DataMatrix(Dim1.MaxRIndex, Dim1.MaxCIndex)
            ReDim .Mat.ConstraintMatrix(Dim1.MaxRIndex, Dim1.MaxCIndex)
            ReDim .Mat.PredictorMatrix(Dim1.MaxRIndex, Dim1.MaxCIndex)
            ReDim .Mat.Mean(Dim1.MC)
            ReDim .Mat.Beta(Dim1.MC)
            ReDim .Mat.IncSeqSS(Dim1.MC)
            'get descriptive statistics
            ReDim .Mat.MinHold(Dim1.MC)
            ReDim .Mat.MaxHold(Dim1.MC)
            ReDim .Mat.SeBeta(Dim1.MC)
            ReDim .Mat.StdBeta(Dim1.MC) 'Standardized beta
            ReDim .Mat.TvBeta(Dim1.MC)
            ReDim .Mat.TpBeta(Dim1.MC)
            ReDim .Mat.SquaredR2(Dim1.MC) 'squared multiple r as explan var
            ReDim .Mat.SamplePartialR2(Dim1.MC)
            ReDim .Mat.InvDiag(Dim1.MC)
            ReDim .Mat.SimpleCorr(Dim1.MC)
            ReDim .Mat.PartialCorr(Dim1.MC)
            ReDim .Mat.IncSeqSS(Dim1.MC)
            ReDim .Mat.LastSS(Dim1.MC)
            ReDim .Mat.VarianceInflation(Dim1.MC)
        End With

        Dim1.N = 0
        Dim1.SumWeights = 0
        For Mn = 1 To Dim1.MC
            ' The bounds start at the extremes so that the first accumulated value replaces both
            ' the min and the max.
            Dim1.Mat.MinHold(Mn) = 1.7E+308
            Dim1.Mat.MaxHold(Mn) = -1.7E+308
        Next Mn
        ' The index is clamped at 0, so the first iteration reads the MAD and residuals stored at
        ' index 0.
        PreviousIter = Dim1.Rob.iter - 1
        If PreviousIter < 0 Then PreviousIter = 0

        Dim XpSum As Double = 0
        Dim WSum As Double = 0
        Dim PsiCp() As Double
        ' These arrays are indexed by observation number, not loop position, so they are sized to
        ' Total rather than Used. PsiCp keeps Y minus Xp, WCp keeps the psi value, and IsUsed
        ' marks rows with a valid residual.
        ReDim PsiCp(Dim1.NumRows.Total)
        Dim WCp() As Double
        ReDim WCp(Dim1.NumRows.Total)
        Dim IsUsed() As Integer
        ReDim IsUsed(Dim1.NumRows.Total)
        Dim RowNo As Integer
        For S1 = 1 To Dim1.NumRows.Used
            RowNo = Dim1.ArrayData.Row(S1) 'find cth observation
            ' Every 100th row checks for cancellation and appends the row number to the notes box.
            If S1 Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Space1.RichTextBox_Notes, StringTable.ReadString(570508) & RowNo)
            End If
            RegressionReport4.BuildObservation(RowNo, Dim1, ObsRec)
            Dim ri = Dim1.Rob.MAD(PreviousIter)
            ' A MAD below GlobalSettings.ChartScale is replaced by 1 so the scaling never divides
            ' by a near-zero spread. RK below still uses the raw MAD.
            If ri < GlobalSettings.ChartScale Then ri = 1
            Wi = 1
            Dim Xnoi, Xp As Double
            Xp = RegressionEngine.ComputeResidual(RowNo, PreviousIter, Dim1, ObsRec)

            ' Rows whose residual is the -1.7E+308 marker are skipped here and are therefore left
            ' out of the second pass too.
            If Xp <> -1.7E+308 Then
                Dim Yi = ObsRec.Xd(Dim1.MCY)
                PsiCp(RowNo) = Yi - Xp
                Xnoi = Xp / ri
                Dim absXnoi = System.Math.Abs(Xnoi)
                Dim PsiValNum, PsiVal As Double
                Select Case Dim1.Rob.bx
                    ' With this choice nothing is downweighted: psi is the scaled residual itself,
                    ' with slope 1.
                    Case 3
                        PsiVal = 1
                        WCp(RowNo) = Xnoi
                    ' With u = Xnoi/C, psi is Xnoi(1-u²)² and PsiVal is its slope (1-u²)(1-5u²).
                    ' For example, C = 4 and Xnoi = 2 give u² = 0.25, WCp = 1.125 and PsiVal =
                    ' -0.1875. Beyond C, both are 0.
                    Case 1 'Tukey biweight
                        If absXnoi <= Dim1.Rob.C Then
                            PsiValNum = Xnoi / Dim1.Rob.C
                            PsiValNum *= PsiValNum
                            PsiVal = (1 - PsiValNum) * (1 - 5 * PsiValNum)
                            WCp(RowNo) = Xnoi * (1 - PsiValNum) * (1 - PsiValNum)
                        Else
                            PsiVal = 0
                            WCp(RowNo) = 0
                        End If
                    ' Inside C, psi is the scaled residual with slope 1; outside, it is held at ±C
                    ' with slope 0. For example, C = 1.5 and Xnoi = -3 give WCp = -1.5.
                    Case 2
                        If absXnoi <= Dim1.Rob.C Then
                            PsiVal = 1
                            WCp(RowNo) = Xnoi
                        Else
                            PsiVal = 0
                            If Xnoi >= 0 Then WCp(RowNo) = Dim1.Rob.C Else WCp(RowNo) = -Dim1.Rob.C
                        End If
                End Select
                IsUsed(RowNo) = 1
                XpSum += PsiVal * ObsRec.Weight
                WSum += ObsRec.Weight
            End If
        Next S1
        ' A is the weight-averaged psi slope over the valid rows, and it falls back to 1 when
        ' there is no weight.
        If WSum > 0 Then
            Dim1.Rob.A = XpSum / WSum
        Else
            Dim1.Rob.A = 1
        End If
        ' Lambda = 1 + p/WSum·(1-A)/A, where p is NAX plus one when there is an intercept (NoInt =
        ' 0). For example, NAX 2 with an intercept, WSum 30 and A 0.8 give 1 + 3/30·0.25 = 1.025.
        If Dim1.Rob.A > 0 Then
            Dim NVars As Integer
            NVars = Dim1.NAX
            If Dim1.Mdl.NoInt = 0 Then NVars += 1
            Dim1.Rob.Lambda = 1 + NVars / WSum * (1 - Dim1.Rob.A) / Dim1.Rob.A
        Else
            Dim1.Rob.Lambda = 1
        End If
        Dim RK As Double
        ' Continuing the example with MAD 2, RK = 1.025·2/0.8 = 2.5625, the factor applied to each
        ' psi value.
        RK = Dim1.Rob.Lambda * Dim1.Rob.MAD(PreviousIter) / Dim1.Rob.A
        For S1 = 1 To Dim1.NumRows.Used
            RowNo = Dim1.ArrayData.Row(S1) 'find cth observation
            If IsUsed(RowNo) = 1 Then
                If S1 Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(Space1.RichTextBox_Notes, StringTable.ReadString(570508) & RowNo)
                End If

                ' The observation is rebuilt because ObsRec was overwritten by later rows in the
                ' first pass. Its response is then replaced by the pseudo-value (Y - Xp) + RK·psi,
                ' so the moments describe the pseudo-data.
                RegressionReport4.BuildObservation(RowNo, Dim1, ObsRec)
                Dim Yi As Double
                Yi = ObsRec.Xd(Dim1.MCY)
                ObsRec.Xd(Dim1.MCY) = PsiCp(RowNo) + RK * WCp(RowNo)

                Wi = ObsRec.Weight

                Dim1.N += 1
                Dim OldSumWeights As Double = Dim1.SumWeights
                Dim1.SumWeights += Wi

                ' This is a one-pass weighted update. Each mean moves by w(x - mean)/W_new, and
                ' each cross-product cell gains W_old·w/W_new·(x1 - m1)(x2 - m2), using means not
                ' yet updated for this row. Only the Var2 ≥ Var1 half is filled, with cells placed
                ' through IR and IC.
                For Var1 = 1 To Dim1.NAX1 'variable 1 in model row
                    Mn = Dim1.Indices(Var1) 'sequential index
                    Xd2 = ObsRec.Xd(Mn) 'sequential index
                    If Xd2 < Dim1.Mat.MinHold(Mn) Then Dim1.Mat.MinHold(Mn) = Xd2
                    If Xd2 > Dim1.Mat.MaxHold(Mn) Then Dim1.Mat.MaxHold(Mn) = Xd2
                    Sd1 = 0
                    ' For the first row, Sd1 = w·x/w = x, so each zero mean becomes the row's
                    ' value and no cross-product is added.
                    If Dim1.N > 1 Then
                        If Dim1.SumWeights > 0 Then Sd1 = Wi * (Xd2 - Dim1.Mat.Mean(Mn)) / Dim1.SumWeights
                        Dim1.Si = OldSumWeights * Sd1
                        For Var2 = Var1 To Dim1.NAX1 'seq inx
                            Mn2 = Dim1.Indices(Var2)
                            Dim A, B As Integer
                            A = Dim1.IR(Mn2, Mn)
                            B = Dim1.IC(Mn2, Mn)
                            Dim1.Mat.ScaledMatrix(A, B) += Dim1.Si * (ObsRec.Xd(Mn2) - Dim1.Mat.Mean(Mn2))

                        Next Var2

                    ElseIf Dim1.SumWeights > 0 Then
                        Sd1 = Wi * (Xd2 - Dim1.Mat.Mean(Mn)) / Dim1.SumWeights
                    End If
                    Dim1.Mat.Mean(Mn) += Sd1
                Next Var1

            End If
        Next S1

        ' BuiltFlag is raised only when at least one row was accumulated with positive total
        ' weight.
        If Dim1.N > 0 And Dim1.SumWeights > 0 Then Dim1.BuiltFlag = 1
        ' For example, N 30, NoInt 0 and MC 4 give DFe = 26.
        Dim1.DFe = Dim1.N + Dim1.Mdl.NoInt - Dim1.MC
    End Sub
End Module
End Namespace
