' Fits a linear least-squares model whose regressors are transformed X values, or Y times a
' transformed X for term indices above 5, and stores the coefficients in Fit.FPT.Beta.
' BuildModelTerms must run first: it fills Model1 and ParamCount and builds the model text.
' SolveLeastSquares then streams the observations into running means and a packed triangular
' matrix of centred cross-products, eliminates and back-substitutes, and derives the intercept
' from the means. ShiftAndSignCoefficients wraps the solve and reshapes the results. Failures are
' reported through ErrorMessage rather than exceptions.
Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter2
    ''' <summary>
    ''' Runs the solve and then moves every coefficient up one slot, so Beta(1) holds the intercept
    ''' and Beta(k+1) holds term k. The loop runs downward so no value is overwritten before it is
    ''' copied.
    ''' </summary>
    Private Sub ShiftAndSignCoefficients()
        SolveLeastSquares()
        If Len(ErrorMessage) > 0 Then Return
        ' Beta was allocated with upper bound ParamCount+1 in SolveLeastSquares, so the shift to
        ' index NumParms stays in range.
        Fit.FPT.NumParms = ParamCount + 1
        InitializeBounds()
        For ParamIndex = Fit.FPT.NumParms To 1 Step -1
            Fit.FPT.Beta(ParamIndex) = Fit.FPT.Beta(ParamIndex - 1)
            ' Model1(0) is never set by BuildModelTerms, so it stays 0 and the intercept keeps its
            ' sign; only terms regressed as Y times the transform are negated.
            If Fit.FPT.Model1(ParamIndex - 1) > 5 Then Fit.FPT.Beta(ParamIndex) = -Fit.FPT.Beta(ParamIndex)
        Next
        Fit.FPT.Beta(0) = 0.0R
    End Sub
    ''' <summary>
    ''' Resets the bounds to ±1E+119 and FixedBound to 1 for each slot 1..NumParms, so NumParms must
    ''' be set first.
    ''' </summary>
    Private Sub InitializeBounds()
        For ParamIndex = 1 To Fit.FPT.NumParms
            LowerBounds(ParamIndex) = -1.0E+119
            UpperValues(ParamIndex) = 1.0E+119
            Fit.FPT.FixedBound(ParamIndex) = 1.0R
        Next
    End Sub
    ''' <summary>
    ''' Collects the terms whose Inn entry is positive. Model1 maps fit position to original term
    ''' index, and the same text goes into both Mdl and Model.
    ''' </summary>
    Private Sub BuildModelTerms()
        '
        ' EVALUATE MODEL TO BE FIT 
        '
        ParamCount = 0
        Fit.FPT.Model1 = New Integer(ParamTotal + 4) {}
        YLabels(1) = StringTable.ReadString(341265)
        BetaText = YLabels(1)
        OutputHeader = StringTable.ReadString(28406)
        For ParamIndex = 1 To ParamTotal
            If Fit.FPT.Inn(ParamIndex) <= 0 Then Continue For
            ParamCount = ParamCount + 1
            Fit.FPT.Model1(ParamCount) = ParamIndex
            CurrentTerm = StringTable.ReadString(306732)
            ' A multiplier other than 1 is written into the term text. The default text is wrapped
            ' in the extra strings only when it has changed.
            If Fit.FPT.Mult(ParamIndex) <> 1.0R Then CurrentTerm = Fit.FPT.Mult(ParamIndex).ToString + StringTable.ReadString(566555)
            If CurrentTerm <> StringTable.ReadString(306732) Then CurrentTerm = StringTable.ReadString(37525) + CurrentTerm + StringTable.ReadString(37224)
            TermSuffix = ListSamples.ReplaceWithMode(0, TermNames(Fit.FPT.Inn(ParamIndex)), StringTable.ReadString(4258), CurrentTerm)
            YLabels(ParamCount + 1) = StringTable.ReadString(2962) + CStr(ParamIndex)
            TermSuffix = YLabels(ParamCount + 1) + StringTable.ReadString(559263) + TermSuffix + StringTable.ReadString(37224)
            BetaText = BetaText + StringTable.ReadString(393449) + TermSuffix
        Next ParamIndex
        TermSuffix = ""
        SpareText4 = ""
        Fit.FPT.Mdl = BetaText
        Fit.FPT.Model = BetaText
        OutputHeader = ""
        BetaText = ""
        '
        ' IF NO PARAMETERS HAVE BEEN SELECTED THEN STOP
        '
        If ParamCount = 0 Then
            ' ErrorMessage is the only failure signal, and callers test its length.
            ErrorMessage = StringTable.ReadString(956287)
            Return
        End If
    End Sub
    Private Sub SolveLeastSquares()
        DimensionCount = ParamCount + 1
        ' D*(D-1) is always even, so CInt is exact. For example, D=3 gives 3+3=6 packed entries
        ' for a symmetric 3×3 matrix.
        TriangularSize = CInt(((DimensionCount * (DimensionCount - 1)) / 2.0R) + DimensionCount)
        NormalMatrix = New Double(TriangularSize) {}
        WorkVector = New Double(DimensionCount) {}
        ValidObsCount = 0
        ObsCountReal = 0.0
        RowValues = New Double(DimensionCount) {}
        For LoopIndex = 1 To Fit.FPT.NumObs
            ' Cancellation is polled once per 100 observations to keep the per-row cost low.
            If LoopIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
            CurrentY = TransformedY(LoopIndex)
            ObsX = TransformedX(LoopIndex)
            ' -1.7E+308 marks a missing value, and any such row is skipped.
            If ObsX <> -1.7E+308 And CurrentY <> -1.7E+308 Then
                Dim invalidFlag As Integer = 0
                For ParamIndex = 1 To ParamCount
                    OuterIndex = Fit.FPT.Model1(ParamIndex)
                    ' If any transformed term is missing, the whole row is dropped through the
                    ' last slot of RowValues.
                    Dim termValue As Double = CurveModels.TransformValue(Fit.FPT.Inn(OuterIndex), ObsX, Fit.FPT.Add(OuterIndex), Fit.FPT.Mult(OuterIndex))
                    If termValue = -1.7E+308 Then
                        invalidFlag = 1
                    ElseIf OuterIndex <= 5 Then
                        RowValues(ParamIndex) = termValue
                    Else
                        RowValues(ParamIndex) = CurrentY * termValue
                    End If
                Next
                If invalidFlag = 0 Then
                    ' The last column holds Y, so the cross-products with the regressors form the
                    ' right-hand side.
                    RowValues(DimensionCount) = CurrentY
                Else
                    RowValues(DimensionCount) = -1.7E+308
                End If
            Else
                RowValues(DimensionCount) = -1.7E+308
            End If
            If RowValues(DimensionCount) <> -1.7E+308 Then
                ValidObsCount = ValidObsCount + 1
                ObsCountReal = ObsCountReal + 1.0R
                For ParamIndex = 1 To DimensionCount
                    CurrentObs = RowValues(ParamIndex)
                    ' Welford-style update using the old means. For x=1 and then x=3:
                    ' delta=(3-1)/2=1, step=1, and the matrix gains 1·(3-1)=2, which is the sum of
                    ' squared deviations about the mean 2.
                    If ValidObsCount > 1 Then
                        ResidualDelta = (CurrentObs - WorkVector(ParamIndex)) / ObsCountReal
                        StepSize = (ObsCountReal - 1.0R) * ResidualDelta
                        For InnerIndex = ParamIndex To DimensionCount
                            RowIndex = FitRoutines.TriangularIndex(InnerIndex, ParamIndex)
                            NormalMatrix(RowIndex) = NormalMatrix(RowIndex) + StepSize * (RowValues(InnerIndex) - WorkVector(InnerIndex))
                        Next
                    Else
                        ResidualDelta = (CurrentObs - WorkVector(ParamIndex)) / ObsCountReal
                    End If
                    ' The mean is updated only after the inner loop, because that loop needs the
                    ' pre-update means for InnerIndex ≥ ParamIndex.
                    WorkVector(ParamIndex) = WorkVector(ParamIndex) + ResidualDelta
                Next ParamIndex
            End If
            ' REGRESSION CALCULATION 
        Next LoopIndex
        ValidCount = ValidObsCount
        ChartHelpers.PollForCancel()
        DimensionCount = ParamCount + 1
        Fit.FPT.Beta = New Double(DimensionCount) {}
        Fit.FPT.Gradient = New Double(TriangularSize) {}
        StdErrors = New Double(DimensionCount) {}
        MaxIndex = FitRoutines.TriangularIndex(DimensionCount, DimensionCount)
        For ParamIndex = 1 To DimensionCount
            ' A diagonal below Azero means a regressor, or Y itself, has almost no spread, and the
            ' fit stops.
            If NormalMatrix(FitRoutines.TriangularIndex(ParamIndex, ParamIndex)) < Fit.FPT.Azero Then
                ErrorMessage = StringTable.ReadString(945407) + CStr(ParamIndex) + StringTable.ReadString(954620)
                Return
            End If
        Next ParamIndex
        For ParamIndex = 0 To MaxIndex
            Fit.FPT.Gradient(ParamIndex) = NormalMatrix(ParamIndex)
        Next
        ResultCount = FitRoutines.TriangularIndex(DimensionCount, DimensionCount)
        ' At least one more valid observation than there are terms is required.
        If ValidObsCount < ParamCount + 1 Then
            ErrorMessage = StringTable.ReadString(840445)
            Return
        End If
        ' Forward elimination without pivoting in packed storage. Column D (Y) is reduced along
        ' with the regressors.
        For OuterIndex = 2 To DimensionCount
            PrevIndex = OuterIndex - 1
            For LoopIndex = 1 To PrevIndex
                DiagIndex = FitRoutines.TriangularIndex(LoopIndex, LoopIndex)
                ' A pivot at or below Azero is zeroed with ratio 0, so that variable does not
                ' contribute to later rows.
                If Fit.FPT.Gradient(DiagIndex) <= Fit.FPT.Azero Then
                    Fit.FPT.Gradient(DiagIndex) = 0.0R
                    GradientRatio = 0.0R
                Else
                    PivotIndex = FitRoutines.TriangularIndex(OuterIndex, LoopIndex)
                    GradientRatio = Fit.FPT.Gradient(PivotIndex) / Fit.FPT.Gradient(DiagIndex)
                End If
                For ParamIndex = OuterIndex To DimensionCount
                    RowIndex = FitRoutines.TriangularIndex(ParamIndex, OuterIndex)
                    ColIndex = FitRoutines.TriangularIndex(ParamIndex, LoopIndex)
                    Fit.FPT.Gradient(RowIndex) = Fit.FPT.Gradient(RowIndex) - Fit.FPT.Gradient(ColIndex) * GradientRatio
                Next ParamIndex
            Next LoopIndex
        Next OuterIndex
        ChartHelpers.PollForCancel()
        ' Back substitution: Beta(p) = (G(D,p) − Σ Beta(o)·G(o,p)) / G(p,p) for o>p. A zeroed
        ' pivot leaves that Beta at 0.
        For ParamIndex = ParamCount To 1 Step -1
            BackSubIndex = FitRoutines.TriangularIndex(ParamIndex, ParamIndex)
            Fit.FPT.Beta(ParamIndex) = 0.0R
            If Fit.FPT.Gradient(BackSubIndex) <= Fit.FPT.Azero Then
                Fit.FPT.Gradient(BackSubIndex) = 0.0R
            Else
                Fit.FPT.Beta(ParamIndex) = Fit.FPT.Gradient(FitRoutines.TriangularIndex(DimensionCount, ParamIndex)) / Fit.FPT.Gradient(BackSubIndex)
                If ParamIndex <> ParamCount Then
                    NextParamIndex = ParamIndex + 1
                    For OuterIndex = NextParamIndex To ParamCount
                        Fit.FPT.Beta(ParamIndex) = Fit.FPT.Beta(ParamIndex) - Fit.FPT.Beta(OuterIndex) * Fit.FPT.Gradient(FitRoutines.TriangularIndex(OuterIndex, ParamIndex)) / Fit.FPT.Gradient(BackSubIndex)
                    Next
                End If
            End If
        Next ParamIndex
        ' REGRESSION FORMULAS 
        ChartHelpers.PollForCancel()
        ' The intercept comes from the means: mean Y minus the sum of each mean regressor times
        ' its coefficient.
        Fit.FPT.Beta(0) = WorkVector(DimensionCount)
        For ParamIndex = 1 To ParamCount
            ' Values below Azero are treated as exact zeros before they enter the intercept.
            If Math.Abs(Fit.FPT.Beta(ParamIndex)) < Fit.FPT.Azero Then Fit.FPT.Beta(ParamIndex) = 0.0R
            Fit.FPT.Beta(0) = Fit.FPT.Beta(0) - WorkVector(ParamIndex) * Fit.FPT.Beta(ParamIndex)
        Next ParamIndex
        ChartHelpers.PollForCancel()
        If Math.Abs(Fit.FPT.Beta(0)) < Fit.FPT.Azero Then Fit.FPT.Beta(0) = 0.0R
        ' The working arrays are shrunk to free memory, so Gradient is no longer usable after the
        ' solve.
        ReDim NormalMatrix(0)
        ReDim WorkVector(0)
        ReDim Fit.FPT.Gradient(0)
    End Sub
End Class
End Namespace
