Namespace Reporting
Partial Module RegressionReport4

    ''' <summary>
    ''' The full-rank check and matrix set-up of RegressionEngine.FitRegression, for a model whose
    ''' sums AccumulateSums has built. A column with a centred sum of squares below ChartScale
    ''' (all missing or constant) sets ErrorSpec to 1 and stops. Otherwise DataMatrix receives the
    ''' centred cross products (with an intercept) or the raw ones (without), which
    ''' TestTermRemovals and SolveCoefficients then eliminate on, and NNr/NNc locate the Y
    ''' diagonal.
    ''' </summary>
    Public Sub CheckModelRank(ByRef MR As PlotStructures.MRType, ByRef MF As ZENDEZO.PanelFrm)
        Dim i As Integer, j As Integer, k As Integer, l As Integer, m As Integer
        Dim IRk As Integer, ICk As Integer
        Dim MaxR As Integer, MaxC As Integer

        MR.ErrorSpec = 0
        For i = 1 To MR.NAX1
            k = MR.Indices(i)
            IRk = MR.IR(k, k)
            ICk = MR.IC(k, k)
            If MR.Mat.ScaledMatrix(IRk, ICk) < GlobalSettings.ChartScale Then
                MR.ErrorSpec = 1
                Exit Sub
            End If
        Next i

        ChartHelpers.PollForCancel()

        If MR.Mdl.NoInt = 0 Then
            Call MatrixPrintHelpers.MapTriangularIndexSafe(MR.MC, MR.MC, MaxR, MaxC)
            Call MatrixPrintHelpers.CopyRowsThresholded(1, MaxR, 1, MaxC, MR.Mat.ScaledMatrix, MR.Mat.DataMatrix, 0)
        Else
            For k = 1 To MR.NAX1
                l = MR.Indices(k)
                For j = 1 To MR.NAX1
                    m = MR.Indices(j)
                    IRk = MR.IR(m, l)
                    ICk = MR.IC(m, l)
                    ' Raw cross products from the centred ones: sum(w*x*y) = S + W*mean_x*mean_y.
                    MR.Mat.DataMatrix(IRk, ICk) = MR.Mat.ScaledMatrix(IRk, ICk) + MR.SumWeights * MR.Mat.Mean(m) * MR.Mat.Mean(l)
                Next j
            Next k
        End If

        MR.NNr = MR.IR(MR.MC, MR.MC)
        MR.NNc = MR.IC(MR.MC, MR.MC)
    End Sub

    ''' <summary>
    ''' Solves for the coefficients of the active X columns (Indices(1..NAX)) as
    ''' RegressionEngine.FitRegression does: forward elimination on the packed DataMatrix, then
    ''' back-substitution against the Y column, then the intercept from the means. A pivot at or
    ''' below ChartScale is zeroed and its coefficient stays 0; with no intercept Beta(0) is 0.
    ''' ModelBuilder2.ComputeStatistics, which follows, reads what this leaves: the inverse of the
    ''' active X block in ConstraintMatrix (same packed slots), and the residual sum of squares,
    ''' the eliminated Y diagonal, in AmatYY and DataMatrix(NNr, NNc).
    ''' </summary>
    Public Sub SolveCoefficients(ByRef MR As PlotStructures.MRType)
        Dim i As Integer, j As Integer, k As Integer, l As Integer, m As Integer, M1 As Integer
        Dim IRkk As Integer, ICkk As Integer, IRlk As Integer, ICLK As Integer
        Dim IRij As Integer, ICij As Integer, IRjk As Integer, ICjk As Integer
        Dim IRii As Integer, ICii As Integer, IRiy As Integer, ICiy As Integer
        Dim IRkm As Integer, ICKM As Integer
        Dim AX1 As Double

        ReDim MR.Mat.Beta(MR.MC)

        ' Inverse of the active X block, taken before the elimination changes DataMatrix.
        If MR.NAX > 0 Then
            Dim size As Integer = MR.NAX
            Dim determinant As Double
            Dim inverse(size, size) As Double
            For i = 1 To size
                For j = 1 To size
                    inverse(i, j) = MR.Mat.DataMatrix(MR.IR(MR.Indices(i), MR.Indices(j)), MR.IC(MR.Indices(i), MR.Indices(j)))
                Next j
            Next i
            Call MatrixPrintHelpers.InvertWithDeterminant(inverse, size, determinant, GlobalSettings.ChartScale)
            For i = 1 To size
                For j = i To size
                    MR.Mat.ConstraintMatrix(MR.IR(MR.Indices(i), MR.Indices(j)), MR.IC(MR.Indices(i), MR.Indices(j))) = inverse(i, j)
                Next j
            Next i
        End If
        ChartHelpers.PollForCancel()

        For k = 2 To MR.NAX1
            m = MR.Indices(k)
            For j = 1 To k - 1
                l = MR.Indices(j)
                IRkk = MR.IR(l, l)
                ICkk = MR.IC(l, l)
                If MR.Mat.DataMatrix(IRkk, ICkk) <= GlobalSettings.ChartScale Then
                    MR.Mat.DataMatrix(IRkk, ICkk) = 0#
                    AX1 = 0#
                Else
                    IRlk = MR.IR(m, l)
                    ICLK = MR.IC(m, l)
                    AX1 = MR.Mat.DataMatrix(IRlk, ICLK) / MR.Mat.DataMatrix(IRkk, ICkk)
                End If
                For i = k To MR.NAX1
                    M1 = MR.Indices(i)
                    IRij = MR.IR(M1, m)
                    ICij = MR.IC(M1, m)
                    IRjk = MR.IR(M1, l)
                    ICjk = MR.IC(M1, l)
                    MR.Mat.DataMatrix(IRij, ICij) = MR.Mat.DataMatrix(IRij, ICij) - MR.Mat.DataMatrix(IRjk, ICjk) * AX1
                Next i
            Next j
        Next k

        ChartHelpers.PollForCancel()

        For i = MR.NAX To 1 Step -1
            k = MR.Indices(i)
            IRii = MR.IR(k, k)
            ICii = MR.IC(k, k)
            MR.Mat.Beta(k) = 0
            If MR.Mat.DataMatrix(IRii, ICii) <= GlobalSettings.ChartScale Then
                MR.Mat.DataMatrix(IRii, ICii) = 0#
            Else
                IRiy = MR.IR(MR.MCY, k)
                ICiy = MR.IC(MR.MCY, k)
                MR.Mat.Beta(k) = MR.Mat.DataMatrix(IRiy, ICiy) / MR.Mat.DataMatrix(IRii, ICii)
                If i <> MR.NAX Then
                    For j = i + 1 To MR.NAX
                        m = MR.Indices(j)
                        IRkm = MR.IR(m, k)
                        ICKM = MR.IC(m, k)
                        MR.Mat.Beta(k) = MR.Mat.Beta(k) - (MR.Mat.Beta(m) * MR.Mat.DataMatrix(IRkm, ICKM) / MR.Mat.DataMatrix(IRii, ICii))
                    Next j
                End If
            End If
        Next i

        ChartHelpers.PollForCancel()

        MR.Mat.Beta(0) = MR.Mat.Mean(MR.MCY)
        For i = 1 To MR.NAX
            k = MR.Indices(i)
            If Math.Abs(MR.Mat.Beta(k)) < GlobalSettings.ChartScale Then MR.Mat.Beta(k) = 0
            MR.Mat.Beta(0) = MR.Mat.Beta(0) - MR.Mat.Mean(k) * MR.Mat.Beta(k)
        Next i
        If MR.Mdl.NoInt = 1 Or Math.Abs(MR.Mat.Beta(0)) < GlobalSettings.ChartScale Then MR.Mat.Beta(0) = 0

        MR.AmatYY = MR.Mat.DataMatrix(MR.NNr, MR.NNc)
    End Sub

    ''' <summary>
    ''' Fitted value and leverage of the observation in OBS (built by BuildObservation) for the
    ''' solved model: Row.Yhat = Beta(0) + sum of Beta(k) * Xd(k) over the active X, and Row.Hat =
    ''' d' C d, with C the inverse in ConstraintMatrix and d the X values less their means, plus
    ''' 1 / SumWeights with an intercept; then times the weight when it is positive, as
    ''' RegressionCalculations.ComputeObservationStats forms the leverage. For an all-zero row
    ''' with an intercept, Hat is the variance multiplier of the intercept. A missing X value makes
    ''' both -1.7E+308.
    ''' </summary>
    Public Sub ComputeInfluence(ByRef RowNum As Integer, ByRef MR As PlotStructures.MRType, ByRef OBS As AnalysisModels.MLObsType)
        Dim i As Integer, j As Integer, k As Integer, m As Integer
        Dim di As Double, dj As Double
        Dim yhat As Double = MR.Mat.Beta(0)
        Dim hat As Double = 0

        For i = 1 To MR.NAX
            If OBS.Xd(MR.Indices(i)) = -1.7E+308 Then
                MR.Row.Yhat = -1.7E+308
                MR.Row.Hat = -1.7E+308
                Exit Sub
            End If
        Next i

        For i = 1 To MR.NAX
            k = MR.Indices(i)
            yhat += MR.Mat.Beta(k) * OBS.Xd(k)
            di = OBS.Xd(k)
            If MR.Mdl.NoInt = 0 Then di -= MR.Mat.Mean(k)
            For j = 1 To MR.NAX
                m = MR.Indices(j)
                dj = OBS.Xd(m)
                If MR.Mdl.NoInt = 0 Then dj -= MR.Mat.Mean(m)
                hat += di * dj * MR.Mat.ConstraintMatrix(MR.IR(k, m), MR.IC(k, m))
            Next j
        Next i
        If MR.Mdl.NoInt = 0 AndAlso MR.SumWeights > 0 Then hat += 1 / MR.SumWeights
        If OBS.Weight > 0 Then hat *= OBS.Weight

        MR.Row.Yhat = yhat
        MR.Row.Hat = hat
    End Sub

End Module
End Namespace
