' Fits a linear least-squares model in which each term is a transform of the observation's Y
' value, multiplied by its X value for model indices above 5, and X is the response. A single pass
' keeps running means and a packed lower triangle of centred sums of squares and cross-products. A
' copy of that triangle is reduced by Gaussian elimination, back substitution gives the slopes,
' and the intercept comes from the means. The coefficients land in Fit.FPT.Beta, and failures are
' reported through ErrorMessage.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

    Private Sub RunLinearFit()
        Dim k As Integer
        Dim TT As Double
        ParamCountPlusOne = TermCountTotal + 1
        ' Packed size is n(n+1)/2 for n = TermCountTotal + 1. For example, two terms give n = 3
        ' and a length of 6.
        PackedLength = CInt((ParamCountPlusOne * (ParamCountPlusOne - 1)) / 2 + ParamCountPlusOne)
        ReDim PackedHessian(PackedLength)
        ReDim PrevGradient(ParamCountPlusOne)
        ActiveObsCount = 0
        SumWeights = 0.0#
        ReDim ObsResiduals(ParamCountPlusOne)
        For ObsIndex = 1 To Fit.FPT.NumObs
            ' Polls for cancellation once every 100 observations.
            If ObsIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
            ObsX = ObsXs(ObsIndex)
            PrevValue = ObsY(ObsIndex)
            ' -1.7E+308 marks a missing value. The same sentinel in the last slot marks the whole
            ' observation as skipped.
            If PrevValue <> -1.7E+308 And ObsX <> -1.7E+308 Then
                k = 0
                For TermIndex = 1 To TermCountTotal
                    ParamIndex = Fit.FPT.Model1(TermIndex)
                    TT = CurveModels.TransformValue(Fit.FPT.Inn(ParamIndex), PrevValue, Fit.FPT.Add(ParamIndex), Fit.FPT.Mult(ParamIndex))
                    ' A failed transform in any term flags the observation, and it is excluded
                    ' after the term loop.
                    If TT = -1.7E+308 Then
                        k = 1
                    ElseIf ParamIndex <= 5 Then
                        ObsResiduals(TermIndex) = TT
                    Else
                        ObsResiduals(TermIndex) = ObsX * TT
                    End If
                Next
                If k = 0 Then
                    ObsResiduals(ParamCountPlusOne) = ObsX
                Else
                    ObsResiduals(ParamCountPlusOne) = -1.7E+308
                End If
            Else
                ObsResiduals(ParamCountPlusOne) = -1.7E+308
            End If
            ' Updates the running means in PrevGradient and the centred cross-products. For two
            ' points the increment is (x2-x1)/2 times (y2-y1), which is their centred product.
            If ObsResiduals(ParamCountPlusOne) <> -1.7E+308 Then
                ActiveObsCount = ActiveObsCount + 1
                SumWeights = SumWeights + 1.0#
                For TermIndex = 1 To ParamCountPlusOne
                    ResidualA = ObsResiduals(TermIndex)
                    If ActiveObsCount > 1 Then
                        RatioStep = (ResidualA - PrevGradient(TermIndex)) / SumWeights
                        GradientStepScale = (SumWeights - 1.0#) * RatioStep
                        For InnerIndex = TermIndex To ParamCountPlusOne
                            PairIndex = FitRoutines.TriangularIndex(InnerIndex, TermIndex)
                            PackedHessian(PairIndex) = PackedHessian(PairIndex) + GradientStepScale * (ObsResiduals(InnerIndex) - PrevGradient(InnerIndex))
                        Next
                    Else
                        RatioStep = (ResidualA - PrevGradient(TermIndex)) / SumWeights
                    End If
                    PrevGradient(TermIndex) = PrevGradient(TermIndex) + RatioStep
                Next
            End If
        Next
        ObsCountUsed = ActiveObsCount
        ChartHelpers.PollForCancel()
        ParamCountPlusOne = TermCountTotal + 1
        ReDim Fit.FPT.Beta(ParamCountPlusOne)
        ReDim Fit.FPT.Gradient(PackedLength)
        ReDim ScratchBeta(ParamCountPlusOne)
        Rank = FitRoutines.TriangularIndex(ParamCountPlusOne, ParamCountPlusOne)
        For TermIndex = 1 To ParamCountPlusOne
            ' A diagonal entry is a variable's sum of squared deviations. A value below Azero
            ' means that variable, including the response, hardly varies, so the fit stops with an
            ' error.
            If PackedHessian(FitRoutines.TriangularIndex(TermIndex, TermIndex)) < Fit.FPT.Azero Then
                ErrorMessage = StringTable.ReadString(945407) & CStr(TermIndex) & StringTable.ReadString(954620)
                Return
            End If
        Next
        ' Elimination works on this copy in Fit.FPT.Gradient, so PackedHessian keeps the raw sums.
        For TermIndex = 0 To Rank
            Fit.FPT.Gradient(TermIndex) = PackedHessian(TermIndex)
        Next
        ExitCode = FitRoutines.TriangularIndex(ParamCountPlusOne, ParamCountPlusOne)
        ' At least one more usable observation than there are terms is required.
        If ActiveObsCount < TermCountTotal + 1 Then
            ErrorMessage = StringTable.ReadString(840445)
            Return
        End If
        ' Forward elimination is applied to the packed triangle. A pivot at or below Azero is
        ' zeroed and its ratio set to 0, so that term eliminates nothing and later gets a zero
        ' coefficient.
        For ParamIndex = 2 To ParamCountPlusOne
            PrevParamIndex = ParamIndex - 1
            For ObsIndex = 1 To PrevParamIndex
                DiagIndex = FitRoutines.TriangularIndex(ObsIndex, ObsIndex)
                If Fit.FPT.Gradient(DiagIndex) <= Fit.FPT.Azero Then
                    Fit.FPT.Gradient(DiagIndex) = 0.0#
                    PivotRatio = 0.0#
                Else
                    PairIndexGrad = FitRoutines.TriangularIndex(ParamIndex, ObsIndex)
                    PivotRatio = Fit.FPT.Gradient(PairIndexGrad) / Fit.FPT.Gradient(DiagIndex)
                End If
                For TermIndex = ParamIndex To ParamCountPlusOne
                    PairIndex = FitRoutines.TriangularIndex(TermIndex, ParamIndex)
                    SecondIndex = FitRoutines.TriangularIndex(TermIndex, ObsIndex)
                    Fit.FPT.Gradient(PairIndex) = Fit.FPT.Gradient(PairIndex) - Fit.FPT.Gradient(SecondIndex) * PivotRatio
                Next
            Next
        Next
        ChartHelpers.PollForCancel()
        ' Back substitution runs from the last term upward. The entry at row ParamCountPlusOne of
        ' each column is the reduced right-hand side.
        For TermIndex = TermCountTotal To 1 Step -1
            RowIndex = FitRoutines.TriangularIndex(TermIndex, TermIndex)
            Fit.FPT.Beta(TermIndex) = 0.0#
            If Fit.FPT.Gradient(RowIndex) <= Fit.FPT.Azero Then
                Fit.FPT.Gradient(RowIndex) = 0.0#
            Else
                Fit.FPT.Beta(TermIndex) = Fit.FPT.Gradient(FitRoutines.TriangularIndex(ParamCountPlusOne, TermIndex)) / Fit.FPT.Gradient(RowIndex)
                If TermIndex <> TermCountTotal Then
                    StepStart = TermIndex + 1
                    For ParamIndex = StepStart To TermCountTotal
                        Fit.FPT.Beta(TermIndex) = Fit.FPT.Beta(TermIndex) - Fit.FPT.Beta(ParamIndex) * Fit.FPT.Gradient(FitRoutines.TriangularIndex(ParamIndex, TermIndex)) / Fit.FPT.Gradient(RowIndex)
                    Next
                End If
            End If
        Next
        ChartHelpers.PollForCancel()
        ' The intercept is the response mean minus the sum of each term mean times its slope.
        ' Slopes below Azero in magnitude are zeroed first.
        Fit.FPT.Beta(0) = PrevGradient(ParamCountPlusOne)
        For TermIndex = 1 To TermCountTotal
            If Abs(Fit.FPT.Beta(TermIndex)) < Fit.FPT.Azero Then Fit.FPT.Beta(TermIndex) = 0.0#
            Fit.FPT.Beta(0) = Fit.FPT.Beta(0) - PrevGradient(TermIndex) * Fit.FPT.Beta(TermIndex)
        Next
        ChartHelpers.PollForCancel()
        If Abs(Fit.FPT.Beta(0)) < Fit.FPT.Azero Then Fit.FPT.Beta(0) = 0.0#
        ' The work arrays are shrunk to release their memory once Beta is final.
        ReDim PackedHessian(0)
        ReDim PrevGradient(0)
        ReDim Fit.FPT.Gradient(0)
    End Sub
End Class
End Namespace
